Imports UpdatesProfissional


Friend Class Prof_2012705
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed as the last argument to Utils.CriaNewCursoBase; its number matches the one
    ''' Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.705"
    Public Overrides Function Version() As String
        Return "2012.705"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance.
            Return New Date(2026, 8, 5, 14, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Hands the school key to the inherited MotherRun; the course creation itself sits in
        ' ChildRun.
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' With the leading space, the name becomes "Técnico/a de Jardinagem e Espaços Verdes  (A
        ' Partir De 2025/2026)".
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Code 90216 gets its Química module added in 2012.706, so it must exist before that
        ' update runs. The reference "622RA167" gives 622167.
        CriaNovoCursoTecnicoJardinagemEspacosVerdes("Técnico/a de Jardinagem e Espaços Verdes", vigenciaCurricular, 90216, 622, "622RA167", 622167, True, portaria)
    End Sub
    ''' <summary>
    ''' Uses BiologiaEGeologia here, where the viticulture course of 2012.698 used Biologia, and
    ''' Química in place of FisicaEQuimica.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoJardinagemEspacosVerdes(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Science hours are 200 + 150 + 150 = 500.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Quimica, 150))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.BiologiaEGeologia, 150))

        ' Positional arguments in the fixed order shared by all course creations: provider, name,
        ' code, area, references, UC flag, disciplines, portaria, log label.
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
