Imports BriteRix.DAL

' Absences and their recovery on a course class (TurmaDeCurso): Ana (student 0) misses slot 1 (08:30-09:20) on
' 5 October 2026, a lesson of module M1 given to her shift; a corrective measure of the first subject recovers it.
Public Class FaltasRecuperacaoTests

    Private Shared ReadOnly Dia As New Date(2026, 10, 5)

    Private Shared Function FaltaNaAula(turma As TurmaDeCurso) As TempoTipoFaltum
        Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = turma.Linhas(0).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = turma.Distribuicoes(0).Pk_DistribuicaoModulo}.Save("teste")
        Dim sumario As New ProfessorSumario() With {.DataSumario = Dia, .Fk_TempoLectivo = turma.Tempo.Pk_AnoLectivoTempoLectivo, .Fk_Turma = turma.Turma.Pk_Turma, .Fk_OfertaTurno = turma.Turnos(0).Pk_OfertaTurno,
            .Fk_Disciplina = turma.Disciplinas(0).Pk_Disciplina, .Fk_DistribuicaoModulo = turma.Distribuicoes(0).Pk_DistribuicaoModulo, .HoraInicio = "08:30", .HoraFim = "09:20"}
        sumario.Save("teste")
        Dim falta As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = turma.Linhas(0).Pk_LinhaMatricula, .DataFalta = Dia}
        falta.Save("teste")
        Dim tempo As New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = falta.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = TipoFaltaEnum.Injustificada, .Tempo = 1,
            .HoraInicio = "08:30", .HoraTermo = "09:20", .Fk_ProfessorSumario = sumario.Pk_ProfessorSumario}
        tempo.Save("teste")
        Return tempo
    End Function

    Private Shared Sub Recupera(turma As TurmaDeCurso, tempo As TempoTipoFaltum)
        Dim medida As New EstatutoAlunoMedidasCorrectiva() With {.Fk_Matricula = turma.Linhas(0).Fk_Matricula, .Fk_MatrizCurricular = turma.Matrizes(0).Pk_MatrizCurricular,
            .Data = New Date(2026, 10, 20), .Modalidade = "Trabalho", .FaltasInJustificadasRecupera = 1, .FaltasJustificadasRecupera = 0}
        medida.Save("teste")
        Call New EstatutoAlunoSumarioRecupera() With {.Fk_MediaCorretiva = medida.Pk_EstatutoAlunoMedidasCorrectivas, .Fk_MedidaRecuperacao = 0, .Fk_Sumario = tempo.Fk_ProfessorSumario,
            .Fk_LinhaMatriculaFalta = tempo.Fk_LinhaMatriculaFalta, .Fk_TempoTipoFalta = tempo.Pk_TempoTipoFalta}.Save("teste")
    End Sub

    <Fact>
    Public Sub TheClassListOfAbsencesByModuleHoldsAnAbsenceOnALessonOfTheStudentsShift()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeCurso()
            FaltaNaAula(turma)

            ' Lessons without a shift (the second query) give no rows here.
            Dim lista = New FaltasService().DaListaModulosFaltasAlunoDisciplina(turma.Turma.Pk_Turma, turma.Disciplinas(0).Pk_Disciplina, New Date(2026, 9, 15), New Date(2026, 10, 31), New List(Of Integer) From {1}, 1)

            Assert.Equal({Tuple.Create(turma.Modulos(0).Pk_ModuloCurricular, turma.Linhas(0).Fk_Matricula, 1)},
                         lista.Rows.Cast(Of DataRow).Select(Function(r) Tuple.Create(CInt(r("Fk_ModuloCurricular")), CInt(r("Fk_Matricula")), CInt(r("Tempo")))))
        End Using
    End Sub

    <Fact>
    Public Sub ACorrectiveMeasureTotalsTheHoursOfTheAbsencesItRecovers()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeCurso()
            Recupera(turma, FaltaNaAula(turma))

            ' No recovery test: its hours query comes back empty, the measure's has a row.
            Dim total = New EstatutoAlunoService().GetDataTableTotalFaltasRecuperadas(turma.Linhas(0).Fk_Matricula, New Date(2026, 9, 15), New Date(2026, 10, 31))

            Dim r = total.Rows.Cast(Of DataRow).Single()
            Assert.Equal(("MC", 1, 0.83), (CStr(r("TipoMedida")), CInt(r("TotalFI")), CDbl(r("TotalHorasFaltas"))))
        End Using
    End Sub

    <Fact>
    Public Sub TheRecoveredAbsencesForPrintingAreListedUnderTheirEnrolment()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeCurso()
            Dim tempo = FaltaNaAula(turma)
            Recupera(turma, tempo)

            Dim faltas = New EstatutoAlunoService().GetFaltasSumariosRecuperou_ParaImpressao(New List(Of Integer) From {turma.Linhas(0).Fk_Matricula})

            Dim f = faltas(turma.Linhas(0).Fk_Matricula).Single()
            Assert.Equal((tempo.Fk_ProfessorSumario, "M1", tempo.Pk_TempoTipoFalta, "08:30", "09:20"), (f.FK_Sumario, f.Codigo_Modulo, f.FK_TempoTipoFalta, f._DataInicioSumario, f._DataFimSumario))
        End Using
    End Sub

End Class
