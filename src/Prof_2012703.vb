Imports UpdatesProfissional

Friend Class Prof_2012703
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed both to RemoveDuplicatasDisciplinasTecnicasCursosUC and to each
    ''' CriaNewCursoBase call, so all three steps of this update carry the same label.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.703"
    Public Overrides Function Version() As String
        Return "2012.703"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance.
            Return New Date(2026, 7, 30, 18, 39, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Hands the school key to the inherited MotherRun; ChildRun holds the duplicate cleanup
        ' and both course creations.
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Duplicates are removed before the two courses below are created, so this step never sees
        ' rows those courses insert.
        Utils.RemoveDuplicatasDisciplinasTecnicasCursosUC("SubSonicProvider", _LogVersao)

        ' Shared by both courses; with the leading space, the Soldadura course becomes "Técnico/a
        ' de Soldadura  (A Partir De 2025/2026)".
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Codes 90213 and 90214 are listed again in 2012.706, which adds Química modules to them,
        ' so these courses must exist before that update runs.
        CriaNovoCursoTecnicoIndustriasAlimentares("Técnico/a de Indústrias Alimentares", vigenciaCurricular, 90213, 541, "541RA132", 541132, True, portaria)
        ' Runs after the food-industry course; each helper builds its own discipline list, so the
        ' order of these two calls only decides which course is inserted first.
        CriaNovoCursoTecnicoSoldadura("Técnico/a de Soldadura", vigenciaCurricular, 90214, 521, "521RA124", 521124, True, portaria)
    End Sub
    ''' <summary>
    ''' Science hours are 200 + 150 + 150 = 500. The reference "541RA132" gives the numeric 541132.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoIndustriasAlimentares(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' A new list is built on each call, so this course and the Soldadura course never share
        ' discipline entries.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Quimica, 150))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Biologia, 150))

        ' Arguments are positional and must keep this order: provider, combined name, code, area,
        ' text reference, numeric reference, UC flag, disciplines, portaria, log label.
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

    ''' <summary>
    ''' Science hours are 200 + 200 + 100 = 500. The reference "521RA124" gives 521124.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSoldadura(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Only this course in the update takes GeometriaDescritiva, and Química drops to 100 hours
        ' here against 150 in the food-industry course.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.GeometriaDescritiva, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Quimica, 100))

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
