Imports UpdatesProfissional

Friend Class Prof_2012704
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed to both AtualizaOuCriaUCs and CriaNewCursoBase, so the UC refresh and the new
    ''' course carry the same label.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.704"
    Public Overrides Function Version() As String
        Return "2012.704"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance.
            Return New Date(2026, 8, 3, 14, 10, 0)
        End Get
    End Property


    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Runs two independent steps, the area-813 UC refresh first and then the creation of course
    ''' 90215; neither step uses pkEscola.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Updates or creates the UCs of area 813 for reference 813RA146. 2012.706 repeats this
        ' call with the same arguments.
        UpdatesProfissional.Utils.AtualizaOuCriaUCs(AREA_UC_813.ListaUCs_813_813RA146(), _LogVersao, "813", "813RA146", "Desporto", "Técnico/a de Desporto")

        ' With the leading space, the stored name becomes "Técnico/a de Recursos Minerais  (A
        ' Partir De 2025/2026)".
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Code 90215 falls between 90214 from 2012.703 and 90216 from 2012.705. The reference
        ' "544RA203" gives 544203.
        CriaNovoCursoTecnicoIndustriasAlimentares("Técnico/a de Recursos Minerais", vigenciaCurricular, 90215, 544, "544RA203", 544203, True, portaria)
    End Sub

    ''' <summary>
    ''' Builds only two science disciplines, while every other course helper in these updates lists
    ''' three; Matematica carries the larger share at 300 hours.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoIndustriasAlimentares(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Science hours are 300 + 200 = 500.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 300))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))

        ' Arguments keep the same positional order as the other course-creation calls: provider,
        ' name, code, area, references, UC flag, disciplines, portaria, log label.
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
