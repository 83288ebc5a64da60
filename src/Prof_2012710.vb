''' <summary>
''' Update step that registers a mechatronics technician course. Run passes control to the inherited
''' MotherRun. The overridden ChildRun supplies the name, curricular period, codes and portaria text
''' to CriaNovoCursoTecnicoMecatronica. That method adds two scientific subjects and forwards
''' everything to Utils.CriaNewCursoBase under the SubSonicProvider name with the _LogVersao label.
''' </summary>
Friend Class Prof_2012710
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.710"
    Public Overrides Function Version() As String
        Return "2012.710"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 9, 8, 17, 3, 0)
        End Get
    End Property


    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' "523RA267" and 523267 are one reference with RA dropped, 523 being its area prefix;
        ' 90218 goes in as the internal course code.
        CriaNovoCursoTecnicoMecatronica("Técnico/a de Mecatrónica", vigenciaCurricular, 90218, 523, "523RA267", 523267, True, portaria)
    End Sub


    Private Sub CriaNovoCursoTecnicoMecatronica(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 300))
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
