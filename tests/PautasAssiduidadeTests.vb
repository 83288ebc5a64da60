Imports BriteRix.DAL

' The attendance sheets of the course class of AssiduidadeModulosTests: three students in modules M1 and M2 (5
' lesson periods each), four lessons of M1 and two of M2, with Ana's, Bruno's and the recoveries' absences there.
Public Class PautasAssiduidadeTests

    ' The sheets' subjects ("subject#abbreviation#component") and module columns ("subject#abbreviation#module#code#Nt#component").
    Private Shared Function Disciplinas(t As AssiduidadeModulosTests.Turma) As List(Of String)
        Return New List(Of String) From {t.Curso.Disciplinas(0).Pk_Disciplina & "#Mat#1"}
    End Function

    Private Shared Function Colunas(t As AssiduidadeModulosTests.Turma) As List(Of String)
        Return t.Curso.Modulos.Select(Function(m) t.Curso.Disciplinas(0).Pk_Disciplina & "#Mat#" & m.Pk_ModuloCurricular & "#" & m.Codigo & "#Nt#1").ToList()
    End Function

    Private Shared Function LinhasDaFolha(folha As DataTable) As IEnumerable(Of String)
        Return folha.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))
    End Function

    <Fact>
    Public Sub ThePeriodicSheetGivesEachStudentsAttendanceInEachModule()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New AssiduidadeModulosTests.Turma()

            Dim folha = New ImpressoesServiceNew().ImprimirPautaAssiduidadePeriodica(Disciplinas(t), Colunas(t), New List(Of Integer) From {t.Curso.Turma.Pk_Turma}, True, 1, True, True, False, False,
                                                                                    UtilService.TipoConfigMXPortaria235.FaltasPorModulo, False)

            Assert.Equal({"100 Ana 60 20", "101 Bruno 40 20", "102 Carla 80 40"}, LinhasDaFolha(folha))

            ' A module not started yet has no column, and its entry is left out.
            Dim m3 As New ModuloCurricular() With {.Codigo = "M3"}
            m3.Save("teste")
            Dim comM3 = Colunas(t)
            comM3.Add(t.Curso.Disciplinas(0).Pk_Disciplina & "#Mat#" & m3.Pk_ModuloCurricular & "#M3#Nt#1")
            folha = New ImpressoesServiceNew().ImprimirPautaAssiduidadePeriodica(Disciplinas(t), comM3, New List(Of Integer) From {t.Curso.Turma.Pk_Turma}, True, 1, True, True, False, False,
                                                                               UtilService.TipoConfigMXPortaria235.FaltasPorModulo, False)
            Assert.Equal({"100 Ana 60 20", "101 Bruno 40 20", "102 Carla 80 40"}, LinhasDaFolha(folha))
        End Using
    End Sub

    <Fact>
    Public Sub TheFilteredSheetShowsOnlyTheAttendanceBelowTheLimit()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New AssiduidadeModulosTests.Turma()

            Dim folha = New ImpressoesServiceNew().ImprimirPautaAssiduidadePeriodicaComFiltro(Disciplinas(t), Colunas(t), New List(Of Integer) From {t.Curso.Turma.Pk_Turma}, True, 1, True, True, 50, True, False,
                                                                                             UtilService.TipoConfigMXPortaria235.FaltasPorModulo, False)

            Assert.Equal({"100 Ana -- 20", "101 Bruno 40 20", "102 Carla -- 40"}, LinhasDaFolha(folha))

            ' Once every student has a grade in M2, M2 has no rows to filter and no column.
            For Each lmm In t.Linhas(1)
                Call New LinhaMatriculaModulo(lmm) With {.Nota = 12}.Save("teste")
            Next
            folha = New ImpressoesServiceNew().ImprimirPautaAssiduidadePeriodicaComFiltro(Disciplinas(t), Colunas(t), New List(Of Integer) From {t.Curso.Turma.Pk_Turma}, True, 1, True, True, 50, True, False,
                                                                                        UtilService.TipoConfigMXPortaria235.FaltasPorModulo, False)
            Assert.Equal({"100 Ana --", "101 Bruno 40", "102 Carla --"}, LinhasDaFolha(folha))
        End Using
    End Sub

    <Fact>
    Public Sub P123GivesEachModuleInOrderWithTheLessonsGivenLessTheStudentsAbsencesPlusTheRecoveredOnes()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New AssiduidadeModulosTests.Turma()
            ' An unnumbered lesson of M1 is not one of the lessons given.
            Call New ProfessorSumario() With {.DataSumario = New Date(2026, 10, 9), .SumarioNaoNumerado = True, .Fk_TempoLectivo = t.Curso.Tempo.Pk_AnoLectivoTempoLectivo, .Fk_Turma = t.Curso.Turma.Pk_Turma,
                .Fk_OfertaTurno = t.Curso.Turnos(0).Pk_OfertaTurno, .Fk_Disciplina = t.Curso.Disciplinas(0).Pk_Disciplina, .Fk_DistribuicaoModulo = t.Curso.Distribuicoes(0).Pk_DistribuicaoModulo,
                .HoraInicio = "08:30", .HoraFim = "09:20"}.Save("teste")

            Dim folha = New ImpressoesServiceNew().Imprimir_P123(t.Curso.Linhas(0).Fk_Matricula, True, True, 1, False, 2018, "", False)

            ' Ana: M1's 4 lessons less her unjustified and disciplinary absences, plus the recovered one; M2's 2 less her justified one.
            Assert.Equal({("M1 - Módulo M1", 5.0, 3.0, 0.0, 2.0, 1.0), ("M2 - Módulo M2", 5.0, 1.0, 1.0, 0.0, 0.0)},
                         folha.Rows.Cast(Of DataRow).Select(Function(r) (CStr(r("Modulo")), CDbl(r("AulasPrevistas")), CDbl(r("AulasAssistidas")), CDbl(r("FJ")), CDbl(r("FI")), CDbl(r("RFI")))))
        End Using
    End Sub

    <Fact>
    Public Sub P098PutsOneSummaryRowBeforeTheShiftsOfASubjectWithTheTimeStillMissing()
        Dim dt As New DataTable
        For Each coluna In {"Disciplina", "Turno", "NumHorasAnoLectivo", "TemposAnoLectivo", "TemposLeccionados", "TemposEmFalta", "DataPrevistaConclusao", "IDOfertaCurr"}
            dt.Columns.Add(coluna, If(coluna.StartsWith("D") OrElse coluna = "Turno", GetType(String), GetType(Double)))
        Next
        dt.Rows.Add("Matemática", "T1", 25, 30, 24, 3, "", 7)
        dt.Rows.Add("Matemática", "T2", 25, 30, 2, 0, "", 7)
        dt.Rows.Add("Inglês", "", 20, 24, 20, 0, "", 8)
        ' The absence on the second shift still reaches the summary row.
        dt.Rows.Add("Física", "T1", 20, 24, 10, 0, "", 9)
        dt.Rows.Add("Física", "T2", 20, 24, 10, 1, "", 9)

        Dim folha = New ImpressoesServiceNew().ImpressaoP098_TrataTemposFaltamTurnos_UnificarLinhas(dt)

        ' 30 periods less the 26 given: 4 still missing.
        Assert.Equal({"Matemática  25 30 26 4  -7 1", " T1 0 0 24 0  7 2", " T2 0 0 2 0  7 3", "Inglês  20 24 20 0  8 30",
                      "Física  20 24 20 4  -9 31", " T1 0 0 10 0  9 32", " T2 0 0 10 0  9 33"}, LinhasDaFolha(folha))
    End Sub

End Class
