Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Public Class FCTTests

    ' A placement of the class's first student at a company with a monitor; returns the placement key.
    Private Shared Function Estagio(dados As TurmaFCT) As Integer
        Dim emp As New EmpresaService()
        Dim idEmpresa As Integer = emp.GravaEmpresa(0, 1, New DTOListaEmpresas(0, "Metal Norte", "501234567", "", 0, "", "", "", "", "", "", "", 0, "", "", ""), TurmaFCT.Utilizador)
        emp.GravaMonitoresEmpresa({New DTOMonitorEmpresa(0, idEmpresa, "Carlos Dias", "C. Dias", "", "", "")}.ToList, TurmaFCT.Utilizador)
        Dim idMonitor As Integer = emp.DaListaMonitores(idEmpresa)(0).PK_MonitorEmpresa
        Dim idFCT As Integer = emp.GravaMatriculaAlunoFCT(0, 0, dados.IDTurma, dados.Alunos(0), idEmpresa, idMonitor, 7, TurmaFCT.Utilizador)
        Return New FCTService().GetIDMatriculaFCTEstagio(idFCT, idEmpresa, idMonitor, 7)
    End Function

    <Fact>
    Public Sub TwoAttendanceDaysAddUpInTheTotalAndInTheAttendanceMap()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes", "Ana Melo")
            Dim idEstagio As Integer = Estagio(dados)
            Dim emp As New EmpresaService()
            emp.GravaAssiduidadeAlunoFCT(0, idEstagio, New Date(2026, 3, 2), 7, False, TurmaFCT.Utilizador)
            emp.GravaAssiduidadeAlunoFCT(0, idEstagio, New Date(2026, 3, 3), 6.5, False, TurmaFCT.Utilizador)
            emp.GravaAssiduidadeAlunoFCT(0, idEstagio, New Date(2026, 3, 4), 7, True, TurmaFCT.Utilizador)
            emp.GravaAssiduidadeAlunoFCT(0, idEstagio, New Date(2026, 4, 1), 7, False, TurmaFCT.Utilizador)
            Dim fct As New FCTService()
            Dim inicio As New Date(2026, 3, 1), fim As New Date(2026, 3, 31)

            Assert.Equal(13.5, fct.DaTotalHorasFrequentadasFCTAluno(dados.Alunos(0), dados.IDTurma, inicio, fim, False))

            Dim mapa As DataTable = fct.DaMapaAssiduidadeFCT(inicio, fim, {dados.IDTurma}.ToList, False, False)
            Dim linha As DataRow = Assert.Single(mapa.Rows.Cast(Of DataRow))
            Assert.Equal(("Rui Lopes", 13.5, 2), (CStr(linha("Nome")), CDbl(linha("Horas")), CInt(linha("Dias"))))

            Dim porEmpresa As DataRow = Assert.Single(fct.DaMapaAssiduidadeFCT(inicio, fim, {dados.IDTurma}.ToList, True, True).Rows.Cast(Of DataRow))
            Assert.Equal((" » Rui Lopes", 13.5, 2, "Metal Norte"), (CStr(porEmpresa("Nome")), CDbl(porEmpresa("Horas")), CInt(porEmpresa("Dias")), CStr(porEmpresa("Empresa"))))
        End Using
    End Sub

    <Fact>
    Public Sub RecordingAPeriodFillsOnlyTheChosenWeekdaysWithoutADayTwice()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes")
            Dim idEstagio As Integer = Estagio(dados)
            Dim emp As New EmpresaService()
            emp.GravaAssiduidadeAlunoFCT(0, idEstagio, New Date(2026, 3, 4), 3, False, TurmaFCT.Utilizador)
            emp.GravaAssiduidadeAlunoFCT({idEstagio}.ToList, New Date(2026, 3, 2), New Date(2026, 3, 8), 7, {DayOfWeek.Monday, DayOfWeek.Wednesday}.ToList, TurmaFCT.Utilizador)

            Assert.Equal({New Date(2026, 3, 4).ToShortDateString, New Date(2026, 3, 2).ToShortDateString},
                         emp.DaListaAssiduidadeAlunoFCT(idEstagio).Select(Function(a) a.Dia_Marcacao))
            Assert.Equal(10.0, New FCTService().DaTotalHorasFrequentadasFCTAluno(dados.Alunos(0), dados.IDTurma, New Date(2026, 3, 1), New Date(2026, 3, 31), False))
        End Using
    End Sub

    <Fact>
    Public Sub TheFCTGradeSheetListsTheClasssStudentsWithTheirGradeInWords()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes", "Ana Melo")
            Dim linha As New LinhaMatricula(dados.IDLinhaFCT(0)) With {.ClassificacaoFinal = 14}
            linha.Save(TurmaFCT.Utilizador)

            Dim pauta As DataTable = New FCTService().DaPautaAvaliacaoFCT(dados.IDTurma, 1, False)

            Assert.Equal({"Ana Melo", "Rui Lopes"}, pauta.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Nome"))))
            Assert.Equal({"--", "14 (catorze)"}, pauta.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CF_1Ano"))))
            Assert.Equal({"--", "14 (catorze)"}, pauta.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CF"))))
            Assert.True(pauta.Rows.Cast(Of DataRow).All(Function(r) CStr(r("AnoLectivo1")) = "2025/2026"))
        End Using
    End Sub

End Class
