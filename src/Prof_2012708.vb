Imports BriteRix.DAL


Friend Class Prof_2012708
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed as the last argument to Utils.CriaNewCursoBase; its number matches the one
    ''' Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.708"
    Public Overrides Function Version() As String
        Return "2012.708"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance.
            Return New Date(2026, 8, 27, 13, 1, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Hands the school key to the inherited MotherRun; ChildRun holds the single course
        ' creation.
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' With the leading space, the name becomes "Técnico/a de Artes e Produções Gráficas  (A
        ' Partir De 2025/2026)".
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Code 90217 follows 90216 from 2012.705. The reference "213RA180" gives 213180 for area
        ' 213.
        CriaNovoCursoTecnicoJardinagemEspacosVerdes("Técnico/a de Artes e Produções Gráficas", vigenciaCurricular, 90217, 213, "213RA180", 213180, True, portaria)
    End Sub
    ''' <summary>
    ''' Lists the disciplines with Matematica last, while the other course helpers shown here put
    ''' Matematica first.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoJardinagemEspacosVerdes(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Science hours are HistoriaCulturaArtes 200, FisicaEQuimica 200 and Matematica 100, 500
        ' in all.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 100))

        ' Positional arguments in the shared order: provider, combined name, code 90217, area 213,
        ' both references, UC flag, disciplines, portaria, log label.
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
