' Database update step that first fills in missing hours for credit-rated units and then registers
' a new course. Run passes control to the inherited MotherRun, and the overridden ChildRun does
' the work in two stages. The first stage derives workload from credit points in two tables. It
' touches only rows whose workload is empty, and stamps each changed row with _LogVersao. The
' second stage assembles the course name and its two scientific subjects and hands everything to
' Utils.CriaNewCursoBase.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Friend Class Prof_2012697
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label written to ModifiedBy on each row the workload fill changes, and passed on as the last
    ''' argument of CriaNewCursoBase.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.697"
    Public Overrides Function Version() As String
        Return "2012.697"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 7, 13, 17, 0, 0)
        End Get
    End Property


    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Runs before the course is created, so the workload fill only sees rows that existed
        ' beforehand.
        PreencheCargaHorariaUCPelosPontosCreditos()

        ' The leading space is the only separator, since the name interpolation below adds none;
        ' the result is "Técnico/a da Qualidade (A Partir De 2025/2026)".
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' "347RA114" and 347114 are the same reference with the RA letters dropped, and 347
        ' repeats its leading digits.
        CriaNovoCursoTecnicoQualidade("Técnico/a da Qualidade", vigenciaCurricular, 90209, 347, "347RA114", 347114, True, portaria)
    End Sub
    ''' <summary>
    ''' Both points map to hours at 100/9 hours per point: 2.25 becomes 25 and 4.5 becomes 50. The
    ''' IN filter matches the CASE branches exactly, so the CASE, which has no ELSE, never writes
    ''' NULL. Rows that already have a workload are skipped, so a second run changes nothing.
    ''' </summary>
    Private Sub PreencheCargaHorariaUCPelosPontosCreditos()
        ' UFCD
        Dim sqlUFCD As String = "UPDATE C_Cursos_UFCD_Profissional " & _
                                        "SET CargaHorariaUnidade = CASE " & _
                                            "WHEN PontosDeCredito = 2.25 THEN 25 " & _
                                            "WHEN PontosDeCredito = 4.5 THEN 50 " & _
                                        "END, " & _
                                        "    ModifiedOn = GETDATE(), " & _
                                        "ModifiedBy = @logVersao " & _
                                        "WHERE UC = 1 " & _
                                        "  AND (CargaHorariaUnidade IS NULL OR CargaHorariaUnidade = 0) " & _
                                        "  AND PontosDeCredito IN (2.25, 4.5)"
        ' @logVersao is built by SQL.Parameter from _LogVersao, keeping the label out of the SQL
        ' text.
        SQL.X(BdItem.ProfissionalSubSonic, sqlUFCD, SQL.Parameter(Of String)("logVersao", _LogVersao))

        ' Same mapping for curricular modules, where the points column is PontosUC and the unit
        ' flag is DoTipoUC.
        Dim sqlModuleCurricular As String = "UPDATE C_ModuloCurricular " & _
                                            "SET C_ModuloCurricular.CargaHoraria = CASE " & _
                                                "WHEN C_ModuloCurricular.PontosUC = 2.25 THEN 25 " & _
                                                "WHEN C_ModuloCurricular.PontosUC = 4.5 THEN 50 " & _
                                            "END, " & _
                                            "    C_ModuloCurricular.ModifiedOn = GETDATE(), " & _
                                            "C_ModuloCurricular.ModifiedBy = @logVersao " & _
                                            "WHERE C_ModuloCurricular.DoTipoUC = 1 " & _
                                            "  AND C_ModuloCurricular.PontosUC IN (2.25, 4.5) " & _
                                            "  AND (C_ModuloCurricular.CargaHoraria IS NULL OR C_ModuloCurricular.CargaHoraria = 0)"
        SQL.X(BdItem.ProfissionalSubSonic, sqlModuleCurricular, SQL.Parameter(Of String)("logVersao", _LogVersao))
    End Sub

    Private Sub CriaNovoCursoTecnicoQualidade(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 300))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))

        ' SubSonicProvider is the provider name, as in the other steps.
        Utils.CriaNewCursoBase(
            "SubSonicProvider",
            $"{nomeCurso}{vigenciaCurricular}",
            codigoInternoNovoCurso,
            areaFormacaoUFCD,
            codigoReferenciaUFCD,
            codigoReferenciaUFCDInt,
            cursoDoTipoUC,
            disciplinasCurso,
            portaria,
            _LogVersao)
    End Sub
End Class
