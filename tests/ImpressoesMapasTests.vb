Imports BriteRix.DAL

' Reports on TurmaDeQuatro: a teacher's week (Mapa077c), the class's grades in a module (P118) and a
' student's certificate of attendance (P019a).
Public Class ImpressoesMapasTests

    <Fact>
    Public Sub Mapa077cPutsTheTeachersLessonsInTheirPeriodAndWeekday()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim ano As New NomeAnoEscolar() With {.Designacao = "10", .OrdemNoNivel = 10}
            ano.Save("teste")
            ' The class is tied to a school year designated "10", and the label asserted below
            ' reads "PSI - 10º A".
            turma.Turma.Fk_Ano = ano.Pk_NomeAnoEscolar
            turma.Turma.Save("teste")
            Dim anoLectivo As New AnoLectivo() With {.Ano = TurmaDeQuatro.AnoLetivo, .AnoLectivoX = "2026/2027", .Fk_Escola = 1}
            anoLectivo.Save("teste")
            ' One lesson period, number 1 from 08:30 to 09:20, is the only period defined for the
            ' school year.
            Call New AnoLectivoTempoLectivoTurma() With {.Fk_AnoLectivo = anoLectivo.Pk_AnoLectivo, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20", .Fk_TurmaSeAplicavel = 0}.Save("teste")
            Dim professor As New Professor() With {.Nome = "Rui Mendes", .Fk_Escola = 1}
            professor.Save("teste")
            ' Assigns the teacher to the class's shift from 1 September, inside the date range
            ' passed to the report.
            Call New ProfessorTurno() With {.Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_Professor = professor.Pk_Professor, .Activo = True, .Inicio = New Date(2026, 9, 1)}.Save("teste")
            Dim sala As New Sala() With {.Sala = "Sala 1", .Abreviatura = "S1"}
            sala.Save("teste")
            ' 5 October 2026 is a Monday, so the lesson must appear in the 2Feira columns.
            Dim segunda = New Date(2026, 10, 5)
            Call New HorarioData() With {.Data = segunda, .TempoLectivo = 1, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_OfertaCurricular = turma.OfertaCurricular.Pk_OfertaCurricular,
                .Fk_Sala = sala.Pk_Sala, .Fk_Turma = turma.Turma.Pk_Turma, .HoraInicio = "08:30", .HoraTermo = "09:20"}.Save("teste")

            ' Six consecutive days, Monday 5 to Saturday 10 October, make up the week passed to
            ' the report.
            Dim semana = Enumerable.Range(0, 6).Select(Function(d) segunda.AddDays(d)).ToList()
            Dim mapa = New ImpressoesServiceNew().ImprimirMapa077c(1, TurmaDeQuatro.AnoLetivo, professor.Pk_Professor, semana, New Date(2026, 9, 1), New Date(2027, 6, 30), False, False)

            ' Single requires exactly one row: one defined period holding one lesson yields a
            ' single row.
            Dim linha = mapa.Rows.Cast(Of DataRow).Single()
            ' The period cell holds the start and end times joined by vbCrLf.
            Assert.Equal("08:30" & vbCrLf & "09:20", linha("Horas_Intervalo"))
            Assert.Equal("PSI - 10º A", linha("Disciplina_2Feira"))
            Assert.Equal("S1", linha("Sala_2Feira"))
            ' A weekday without a lesson comes back as an empty string, not as a null.
            Assert.Equal("", linha("Disciplina_3Feira"))
        End Using
    End Sub

    <Fact>
    Public Sub P118ListsTheClassGradesInTheModuleInWords()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim folha = New ImpressoesServiceNew().Imprimir_P118(turma.Turma.Pk_Turma, turma.Disciplina.Pk_Disciplina, turma.Modulo.Pk_ModuloCurricular, "M1 - Algoritmia", 1,
                New Date(2026, 9, 1), New Date(2027, 6, 30), True, True, turma.Componente.Pk_ComponenteFormacao)
            ' The rows list the fixture's four students in this order.
            Assert.Equal({"Ana", "Bruno", "Carla", "Duarte"}, folha.Rows.Cast(Of DataRow).Select(Function(r) r("NomeAluno")))
            ' The first student's grade of 11 is printed with the number in words in brackets.
            Assert.Equal("11 (onze)", folha.Rows(0)("Classificacao"))
        End Using
    End Sub

    <Fact>
    Public Sub TheCertificateOfAttendanceListsTheStudentsGradedModules()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Alunos(1) is the second student, Bruno, whose process number is 101.
            Dim aluno = turma.Alunos(1)
            Dim certificado = New ImpressoesServiceNew().ImprimirCertificadoFrequencia_P019a(aluno.Pk_IdentAluno, aluno.Nome, aluno.NumeroProcesso, turma.Turma.Pk_Turma, 1, True, False, "")
            ' Single holds because Bruno has exactly one graded module, M1.
            Dim linha = certificado.Rows.Cast(Of DataRow).Single()
            Assert.Equal({"101", "Bruno", "Programação e Sistemas de Informação", "M1", "Algoritmia", "12"},
                         {linha("Processo"), linha("Nome"), linha("Disciplina"), linha("NumeroModulo"), linha("NomeModulo"), linha("Nota")})
        End Using
    End Sub

End Class
