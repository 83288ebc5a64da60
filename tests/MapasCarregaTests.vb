Imports BriteRix.DAL

' The year's class map and gender chart loaded with nothing cached, and the printed weekly timetable
' (P077) with the teachers' short names, on TurmaDeQuatro.
Public Class MapasCarregaTests

    ''' <summary>
    ''' The class and the data of TurmaDeQuatro are built in freshly updated databases, and the map
    ''' is loaded without any call to Refresh. The expected rows can therefore come only from what
    ''' Load reads on its first call for the year.
    ''' </summary>
    <Fact>
    Public Sub TheClassMapAndTheGenderChartLoadTheYearsDataTheFirstTime()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim linha = BriteRix.MapaGestaoTurmaProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            ' The map must hold exactly one class, with one subject and one module. The students'
            ' names are sorted before they are compared, because the test does not assert the
            ' order of the grades.
            Assert.Equal({"Ana", "Bruno", "Carla", "Duarte"}, linha.Disciplinas.Single().Modulos.Single().Notas.Select(Function(n) n.Aluno).OrderBy(Function(n) n))
            Dim genero = BriteRix.GraficoDistribuicaoGeneroProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            ' ContaFemininos is handed a list that holds only "--". For the four students of
            ' TurmaDeQuatro, the chart is expected to count two.
            Assert.Equal(2, genero.ContaFemininos(New List(Of String) From {"--"}))
        End Using
    End Sub

    <Fact>
    Public Sub P077GivesEachTeachersShortNameOnceInItsCell()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim segunda As New Date(2026, 10, 5)
            Dim paulo As New DAL.Professor() With {.Nome = "Paulo Ferreira Lima", .NomeReduzido = "Paulo Ferreira", .Fk_Escola = 1}
            paulo.Save("teste")
            ' Paulo is linked to the class's shift from 1 September 2026 to 30 June 2027, a span
            ' that covers the week whose timetable is printed.
            Call New ProfessorTurno() With {.Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_Professor = paulo.Pk_Professor, .Inicio = New Date(2026, 9, 1), .Fim = New Date(2027, 6, 30)}.Save("teste")
            ' One timetable cell, for the first lesson slot on Monday 5 October 2026, tied to the
            ' class, its curricular offer and its shift.
            Dim celula As New HorarioData() With {.Data = segunda, .TempoLectivo = 1, .Fk_Turma = turma.Turma.Pk_Turma, .Fk_OfertaCurricular = turma.OfertaCurricular.Pk_OfertaCurricular,
                                                  .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .HoraInicio = "08:30", .HoraTermo = "09:20"}
            celula.Save("teste")
            Call New HorarioProfessore() With {.Fk_HorarioDatas = celula.Pk_HorarioDatas, .Fk_Professor = paulo.Pk_Professor}.Save("teste")
            ' The caller builds the table with the hour column and one subject column and one room
            ' column for each day from Monday to Saturday. The service fills the rows in place.
            Dim dt As New DataTable()
            For Each coluna In {"Horas", "Disciplina_2Feira", "Disciplina_3Feira", "Disciplina_4Feira", "Disciplina_5Feira", "Disciplina_6Feira", "Disciplina_Sabado",
                                "Sala_2Feira", "Sala_3Feira", "Sala_4Feira", "Sala_5Feira", "Sala_6Feira", "Sala_Sabado"}
                dt.Columns.Add(coluna)
            Next
            ' The range runs from the Monday to the Friday, which is segunda plus 4 days.
            Call New HorariosService().GetDataTableP077_SumariosInicioFim(dt, turma.Turma.Pk_Turma, segunda, segunda.AddDays(4), True)
            ' The Monday cell of the first row must hold the subject's full name, a space, CRLF
            ' and then the teacher's NomeReduzido exactly once, not his full Nome.
            Assert.Equal(turma.Disciplina.NomeExtenso & " " & vbCrLf & "Paulo Ferreira", dt.Rows(0)("Disciplina_2Feira"))
        End Using
    End Sub

End Class
