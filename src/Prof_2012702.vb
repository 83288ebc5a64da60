Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Friend Class Prof_2012702
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed to Utils.CriaNewCursoBase; its number matches the one Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.702"
    Public Overrides Function Version() As String
        Return "2012.702"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance.
            Return New Date(2026, 7, 28, 10, 39, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Hands the school key to the inherited MotherRun; the steps specific to this update live
        ' in the ChildRun override.
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Only the six listed module codes with UsarParaEfeitoDeMedia at 0 or NULL are changed, so
        ' a rerun updates no row and leaves the Modified stamps as they are.
        Dim sqlUpdate = "UPDATE C_ModuloCurricular SET UsarParaEfeitoDeMedia = 1, ModifiedON = GETDATE(), ModifiedBY = 'AT2625076' WHERE (CodigoInterno IN (6945, 6948, 6951, 6938, 6940, 6942)) AND (ISNULL(UsarParaEfeitoDeMedia,0) = 0) "
        ' Runs the statement on BdItem.ProfissionalSubSonic before the course is created;
        ' SQL.EmptyParam fits because every value, module codes included, is written into the SQL
        ' text itself.
        SQL.X(BdItem.ProfissionalSubSonic, sqlUpdate, SQL.EmptyParam)

        ' Because of the leading space, the helper's interpolation gives "Técnico de Fabrico de
        ' Produtos Biotecnológico  (A Partir De 2025/2026)", with two spaces before the
        ' parenthesis.
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' Code 90212 is the first of the 2025/2026 series created in these updates. The reference
        ' "524RA001" gives 524001.
        CriaNovoCursoTecnicoFabricoProdutosBiotecnologico("Técnico de Fabrico de Produtos Biotecnológico", vigenciaCurricular, 90212, 524, "524RA001", 524001, True, portaria)
    End Sub


    Private Sub CriaNovoCursoTecnicoFabricoProdutosBiotecnologico(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Science hours are 200 + 200 + 100 = 500.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Biologia, 100))

        ' Unlike the UPDATE above, which goes through SQL.X with a BdItem, course creation is
        ' addressed by the "SubSonicProvider" name string.
        Utils.CriaNewCursoBase(
            "SubSonicProvider",
            $"{nomeCurso} {vigenciaCurricular}",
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
