''' <summary>
''' Adds one UC-type technical course, code 90210 in area 621, as a database update. Run passes the
''' school key to the inherited MotherRun, and ChildRun holds this update's own steps. ChildRun
''' fixes the name suffix and portaria, then calls a private helper that builds the
''' science-discipline list and passes everything to Utils.CriaNewCursoBase.
''' </summary>
Friend Class Prof_2012698
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed as the last argument to Utils.CriaNewCursoBase; its number matches the one
    ''' Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.698"
    Public Overrides Function Version() As String
        Return "2012.698"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Constant timestamp exposed through IUpdateBD, the same for every instance and
            ' independent of when the update runs.
            Return New Date(2026, 7, 17, 17, 0, 0)
        End Get
    End Property


    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' The created name carries two spaces before the parenthesis. 2012.699 rewrites course
        ' 90210 to the single-space form.
        CriaNovoCursoTecnicoViticultura("Técnico/a de Viticultura, Enologia e Enoturismo", vigenciaCurricular, 90210, 621, "621RA243", 621243, True, portaria)
    End Sub

    Private Sub CriaNovoCursoTecnicoViticultura(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Science hours are 200 + 150 + 150 = 500. The reference "621RA243" gives 621243.
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 200))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 150))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Biologia, 150))
        ' Arguments are positional: provider name, combined course name, internal code, area, text
        ' and numeric references, UC flag, discipline list, portaria and log label.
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
