Imports BriteRix.DAL
Imports BriteRix.DALDTOs

' Reports that count a class's lessons and absences: the hours per subject over the course, the
' daily hours and the class-council sheet (P117), on TurmaDeCurso (a first-year class); and the
' enrolment situation that the ministry (MISI) exports read.
Public Class MapasAulasFaltasTests

    ' Two lessons of the first subject on 5 and 6 October, both students enrolled from 15 September,
    ' Ana absent (unexcused) from the first lesson of the 5th. Returns the lessons.
    Private Shared Function Aulas(t As TurmaDeCurso) As List(Of ProfessorSumario)
        For Each linha In t.Linhas
            Dim m As New Matricula(linha.Fk_Matricula) With {.MatriculaActiva = True, .DataMatricula = New Date(2026, 9, 15)}
            m.Save("teste")
        Next
        Dim sumarios As New List(Of ProfessorSumario)
        For Each dia In {5, 6}
            For Each h In {("08:30", "09:20"), ("09:20", "10:10")}
                Dim s As New ProfessorSumario() With {.Fk_Professor = t.Professores(0).Pk_Professor, .DataSumario = New Date(2026, 10, dia), .Fk_Turma = t.Turma.Pk_Turma,
                    .Fk_OfertaTurno = t.Turnos(0).Pk_OfertaTurno, .Fk_Disciplina = t.Disciplinas(0).Pk_Disciplina, .Fk_DistribuicaoModulo = t.Distribuicoes(0).Pk_DistribuicaoModulo,
                    .HoraInicio = h.Item1, .HoraFim = h.Item2, .NumeroSumario = sumarios.Count + 1, .Fk_TempoLectivo = t.Tempo.Pk_AnoLectivoTempoLectivo}
                s.Save("teste")
                sumarios.Add(s)
            Next
        Next
        Falta(t, sumarios(0), 1)
        Return sumarios
    End Function

    ' An absence of Ana's, of the type with key tipo (1 unexcused, 4 excused), in the lesson.
    Private Shared Sub Falta(t As TurmaDeCurso, sumario As ProfessorSumario, tipo As Integer)
        Dim falta As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = t.Linhas(0).Pk_LinhaMatricula, .DataFalta = sumario.DataSumario}
        falta.Save("teste")
        Call New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = falta.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = tipo, .Tempo = 1, .HoraInicio = sumario.HoraInicio,
            .HoraTermo = sumario.HoraFim, .Fk_ProfessorSumario = sumario.Pk_ProfessorSumario}.Save("teste")
    End Sub

    ' Bruno's line changes to situation 2 (AM, annulled) on 6 October.
    Private Shared Sub AnulaBruno(t As TurmaDeCurso)
        t.Linhas(1).Fk_SituacaoMatricula = 2
        t.Linhas(1).DataSituacao = New Date(2026, 10, 6)
        t.Linhas(1).Save("teste")
    End Sub

    <Fact>
    Public Sub TheHoursReportOfAFirstYearClassCountsTheLessonsEachStudentAttended()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            Aulas(t)
            AnulaBruno(t)
            ' The class has no 2nd or 3rd year class yet: its own year bounds the years counted.
            Dim relacao = New ImpressoesServiceNew().ImprimirRelacaoHorasDisciplinaModuloAlunos_V2(t.Turma.Pk_Turma, New Date(2026, 9, 1), New Date(2027, 6, 30),
                t.Disciplinas.Select(Function(d) d.Pk_Disciplina & "#" & d.NomeExtenso).ToList(), t.Ofertas.Select(Function(o) o.Pk_OfertaCurricular & "#").ToList(),
                New Dictionary(Of Integer, Double) From {{2026, 0.75}}, False, False, False, False)

            Dim ana = relacao.Rows(0), bruno = relacao.Rows(1)
            Assert.Equal({"Ana", "Bruno"}, {ana("NomeCompleto"), bruno("NomeCompleto")})
            ' Four lessons less one absence, at 0.75 hours a lesson; none in the second subject.
            Assert.Equal({3.0, 2.25, 0.0, 3.0}, {CDbl(ana("T1")), CDbl(ana("H1")), CDbl(ana("T2")), CDbl(ana("TotalT"))})
            ' Annulled on the 6th: only the lessons before that day count.
            Assert.Equal({2.0, 1.5}, {CDbl(bruno("T1")), CDbl(bruno("H1"))})
        End Using
    End Sub

    <Fact>
    Public Sub TheDailyHoursReportCountsEachDaysLessonsLessAbsencesUpToTheStudentsSituationChange()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            Aulas(t)
            AnulaBruno(t)
            Dim mapa = BasesDeDados.EmPortugues(Function() New ImpressoesServiceNew().ImprimirHorasAlunosDiario_V2(t.Turma.Pk_Turma, 10, 2026, Enumerable.Range(1, 23).Select(Function(d) d.ToString()).ToList(),
                    2, 1, False, 0, False, False, False, New List(Of Integer)))

            Dim ana = mapa.Rows(0), bruno = mapa.Rows(1)
            Assert.Equal({1.0, 2.0, 3.0}, {CDbl(ana("QuintoDia")), CDbl(ana("SextoDia")), CDbl(ana("Total"))})
            Assert.Equal({2.0, 0.0, 2.0}, {CDbl(bruno("QuintoDia")), CDbl(bruno("SextoDia")), CDbl(bruno("Total"))})
            ' Days with at least the minimum (2) hours.
            Assert.Equal({1.0, 1.0}, {CDbl(ana("DisAReceber")), CDbl(bruno("DisAReceber"))})
        End Using
    End Sub

    <Fact>
    Public Sub TheClassCouncilSheetListsTheMeasuresAndTheAbsencesToRecoverByType()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            Dim sumarios = Aulas(t)
            Falta(t, sumarios(2), 4)
            Call New EstatutoAlunoMedidasCorrectiva() With {.Fk_Matricula = t.Linhas(0).Fk_Matricula, .Fk_MatrizCurricular = t.Matrizes(0).Pk_MatrizCurricular, .Data = New Date(2026, 10, 20),
                .Modalidade = "Trabalho", .Avaliacao = "Satisfaz", .FaltasInJustificadasRecupera = 1, .FaltasJustificadasRecupera = 0}.Save("teste")
            Dim disciplinas As New List(Of DTODisciplinasCurso) From {New DTODisciplinasCurso(t.Matrizes(0).Pk_MatrizCurricular, t.Disciplinas(0).Pk_Disciplina, "Matemática", 0, 1, 0, 0, 0, 0, "", 1, "", "")}

            Dim folha = New ImpressoesServiceNew().Imprimir_P117(t.Linhas(0).Fk_Matricula, t.Turma.Pk_Turma, New List(Of Integer) From {t.Turma.Pk_Turma}, True, True, False, True, disciplinas)

            Dim medida = folha(0).Rows.Cast(Of DataRow).Single()
            Assert.Equal({"Matemática", "MC", "Trabalho", "Satisfaz"}, {medida("Disciplina"), medida("Tipo"), medida("CampoExtra1"), medida("Avaliação")})
            Assert.Equal(1, medida("NumTempos"))
            Assert.Equal(New Date(2026, 10, 6), folha(1).Rows.Cast(Of DataRow).Single()("DataFalta"))
            Assert.Equal(New Date(2026, 10, 5), folha(2).Rows.Cast(Of DataRow).Single()("DataFalta"))
        End Using
    End Sub

    <Fact>
    Public Sub AnEnrolmentIsReportedExcludedForAbsencesOnlyWhenEverySubjectIs()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            Dim ef = New Date(2027, 1, 10)
            t.Linhas(0).Fk_SituacaoMatricula = 4 : t.Linhas(0).DataSituacao = ef : t.Linhas(0).Save("teste")
            Dim ingles As New LinhaMatricula() With {.Fk_Matricula = t.Linhas(0).Fk_Matricula, .Fk_OfertaTurno = t.Turnos(1).Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(2026, 9, 15)}
            ingles.Save("teste")
            Dim srv As New MatriculaService()
            ' EF in one subject only: the ministry sees the student as enrolled, with no date.
            Assert.Equal("1#", srv.DaDadosSituacaoAlunoPelaMatricula(t.Linhas(0).Fk_Matricula, False))
            ingles.Fk_SituacaoMatricula = 4 : ingles.DataSituacao = ef : ingles.Save("teste")
            Assert.Equal("4#10-01-2027", srv.DaDadosSituacaoAlunoPelaMatricula(t.Linhas(0).Fk_Matricula, False))
        End Using
    End Sub

End Class
