Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Public Class FaltasTests

    ' Absence types 1 to 4 (unjustified, material, disciplinary, justified), then 50-minute
    ' absences: Ana (student 0) misses the first slot on 5, 6 and 7 October unjustified, Bruno
    ' (student 1) misses one on 6 October justified.
    Private Shared Sub Faltas(turma As TurmaDeQuatro)
        For Each letra In {"I", "M", "D", "J"}
            Call New TipoFaltum() With {.Letra = letra, .Descricao = letra}.Save("teste")
        Next
        For Each dia In {5, 6, 7}
            Falta(turma.Linhas(0), New Date(2026, 10, dia), TipoFaltaEnum.Injustificada)
        Next
        Falta(turma.Linhas(1), New Date(2026, 10, 6), TipoFaltaEnum.Justificada)
    End Sub

    Private Shared Sub Falta(linha As LinhaMatricula, dia As Date, tipo As TipoFaltaEnum)
        Dim f As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = linha.Pk_LinhaMatricula, .DataFalta = dia}
        f.Save("teste")
        Call New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = f.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = tipo, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20"}.Save("teste")
    End Sub

    <Fact>
    Public Sub AbsencesAreTotalledPerTypeForTheClassTheSubjectAndAStudent()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Faltas(turma)
            Dim servico As New FaltasService()
            Dim t = turma.Turma.Pk_Turma
            Assert.Equal(Tuple.Create(3, 2.5), servico.DaTotalFaltasTurmaPeloIDTipoFalta(t, TipoFaltaEnum.Injustificada, New Date(2026, 9, 15), New Date(2026, 10, 31)))
            Assert.Equal(Tuple.Create(2, 1.67), servico.DaTotalFaltasTurmaPeloIDTipoFalta(t, TipoFaltaEnum.Injustificada, New Date(2026, 10, 6), New Date(2026, 10, 7)))
            Assert.Equal(1, servico.DaTotalFaltasDisciplinaTurmaPeloIDTipoFalta(turma.Disciplina.Pk_Disciplina, t, TipoFaltaEnum.Justificada))
            Assert.Equal(0, servico.DaTotalFaltasDisciplinaTurmaPeloIDTipoFalta(turma.Disciplina.Pk_Disciplina + 1, t, TipoFaltaEnum.Justificada))
            Assert.Equal(3, servico.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, t, TipoFaltaEnum.Injustificada, turma.Alunos(0).Pk_IdentAluno))
            Assert.Equal(0, servico.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, t, TipoFaltaEnum.Injustificada, turma.Alunos(1).Pk_IdentAluno))
        End Using
    End Sub

    <Fact>
    Public Sub TheStudentsPastTheLimitAreListedWithTheDayTheyReachedIt()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Faltas(turma)
            ' At most 4 unjustified absences in the subject: half of it (2) lists the student, 4 marks the limit passed.
            turma.OfertaCurricular.NumMaxFaltInjustificadas = 4
            turma.OfertaCurricular.Save("teste")
            Dim servico As New FaltasService()
            Dim limite = servico.DaListaAlunosAtingiramLimiteFaltas(1, turma.Turma.Pk_Turma, New Date(2026, 9, 15), New Date(2026, 10, 31), False, False,
                                                                    UtilService.TipoConfigMXPortaria235.FaltasPorModulo, 0, New List(Of Integer))
            Dim listados = limite(turma.Disciplina.Pk_Disciplina)
            Assert.Equal({turma.Alunos(0).Pk_IdentAluno}, listados.Select(Function(a) a.FK_Aluno).Distinct().ToArray())
            Assert.Contains(listados, Function(a) Not a.Ultrapassou_MI)
            Dim ana = turma.Matriculas(0).Pk_Matricula
            Assert.Equal(New Date(2026, 10, 6), CDate(servico.DaDiaAtingiuLimiteFaltas(ana, New Date(2026, 9, 15), New Date(2026, 10, 31), 2, 1)))
            ' A limit in minutes is turned into slots, rounded up: 100 minutes of 50-minute slots is two.
            Assert.Equal(New Date(2026, 10, 6), CDate(servico.DaDiaAtingiuLimiteFaltas(ana, New Date(2026, 9, 15), New Date(2026, 10, 31), 100, 50)))
            Assert.Equal("", servico.DaDiaAtingiuLimiteFaltas(turma.Matriculas(1).Pk_Matricula, New Date(2026, 9, 15), New Date(2026, 10, 31), 2, 1))
            Assert.Equal("", servico.DaDiaAtingiuLimiteFaltas(ana, New Date(2026, 10, 7), New Date(2026, 10, 31), 2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ACorrectiveMeasureIsListedCountsInTheRecoveredTotalsAndIsDeleted()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim ana = turma.Matriculas(0).Pk_Matricula
            Dim servico As New EstatutoAlunoService()
            Dim matriz = New DistribuicaoCurricular(turma.OfertaCurricular.Fk_DistribuicaoCurricular).Fk_MatrizCurricular
            servico.GravaEstatutoAlunoMedidasCorrectivas(New List(Of DTOEstatoAlunoMedidasCorr) From {
                New DTOEstatoAlunoMedidasCorr(0, ana, turma.Turma.Pk_Turma, "20/10/2026", matriz, turma.Disciplina.Pk_Disciplina, "PSI", "Trabalho", "Satisfaz", 2, 3)}, "teste")

            Dim medida = servico.GetMedidasCorretivasRecuperacao({ana}.ToList()).Single()
            Assert.Equal(ana, medida.FK_Matricula)
            Assert.Equal(Tuple.Create(2, New TimeSpan), servico.DaTotalFaltasRecuperaJustificadas(ana))
            Assert.Equal(3, servico.DaTotalFaltasRecuperaInjustificadas(ana).Item1)
            Assert.Empty(servico.GetMedidasCorretivasRecuperacao({turma.Matriculas(1).Pk_Matricula}.ToList()))

            servico.ApagaEstatutoAlunoMedidasCorrectivas(medida.PK_MedidasCorrectivaRecuperacao)
            Assert.Empty(servico.GetMedidasCorretivasRecuperacao({ana}.ToList()))
            Assert.Equal(0, servico.DaTotalFaltasRecuperaJustificadas(ana).Item1)
        End Using
    End Sub

End Class
