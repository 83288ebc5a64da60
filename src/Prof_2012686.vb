Imports GalmelioMais.Core.Domain.Entities

''' <summary>
''' Update step that adds one course, Secretariado Executivo. Its internal code 90163 follows
''' the last code, 90162, from step 2012685.
''' </summary>
Friend Class Prof_2012686
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument to Utils.CriaNewCursoBase; its number matches the one Version
    ''' returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.686"

    Public Overrides Function Version() As String
        Return "2012.686"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 5, 28, 16, 55, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run is the IUpdateBD entry point and hands the school key unchanged to MotherRun.
    ''' </summary>
    Public Shadows Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used here, so the same course is created whatever school key arrives.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Joined after the course name in the final name, with a space from the format string
        ' between them.
        Const VIGENCIA_CURRICULAR As String = " (A Partir De 2025/2026)"
        Const PORTARIA As String = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' "346RA153" gives the number 346153: area 346 followed by 153.
        CriaNovoCursoTecnicoSecretariadoExecutivo("Técnico/a de Secretariado Executivo", VIGENCIA_CURRICULAR, 90163, 346, "346RA153", 346153, True, PORTARIA)
    End Sub

    ''' <summary>
    ''' Passes its parameters on in the same order, inserting the discipline list after
    ''' cursoDoTipoUC.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSecretariadoExecutivo(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        ' Hours: 200 + 200 + 100 = 500. Organização de Eventos in step 2012688 uses the same
        ' list.
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.PsicologiaSociologia, 200),
            New DiscCientifica(Disciplina.Economia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        ' The stored name is nomeCurso, one space, then vigenciaCurricular, and "SubSonicProvider"
        ' is the provider name argument.
        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

End Class
