' Adds a second batch of vocational courses by the same route as the neighbouring update classes.
' Run forwards the school key to the inherited MotherRun, and ChildRun overrides the base member
' and calls one private helper per course. Each helper builds a subject list and hands it, with
' the joined name, codes, flag and regulation text, to Utils.CriaNewCursoBase. The _LogVersao
' label is the only state the helpers share.
Imports GalmelioMais.Core.Domain.Entities

Friend Class Prof_2012687
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log label for every course this class creates; it repeats the Version text after a prefix,
    ''' so both must change together.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.687"

    Public Overrides Function Version() As String
        Return "2012.687"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 6, 2, 14, 25, 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any inherited Run; calls made through IUpdateBD arrive here and go straight to
    ''' MotherRun with the same school key.
    ''' </summary>
    Public Shadows Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Runs the helpers in the written order without error handling, so a failure part way leaves
    ''' earlier courses created and skips later ones; internal codes here run from 90164 to 90167.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Const VIGENCIA_CURRICULAR As String = " (A Partir De 2025/2026)"
        Const PORTARIA As String = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' Reference 850RA168 and integer 850168 carry the same digits, and area 850 is their first
        ' three.
        CriaNovoCursoTecnicoGestaoAmbiental("Técnico/a de Gestão Ambiental", VIGENCIA_CURRICULAR, 90164, 850, "850RA168", 850168, True, PORTARIA)
        CriaNovoCursoTecnicoAnimacaoMediacaoComunitaria("Técnico/a de Animação e Mediação Comunitária", VIGENCIA_CURRICULAR, 90165, 762, "762RA166", 762166, True, PORTARIA)
        CriaNovoCursoTecnicoComercio("Técnico/a de Comércio", VIGENCIA_CURRICULAR, 90166, 341, "341RA107", 341107, True, PORTARIA)
        CriaNovoCursoTecnicoAssistenteDentario("Técnico/a Assistente Dentário", VIGENCIA_CURRICULAR, 90167, 724, "724RA158", 724158, True, PORTARIA)
    End Sub

    ''' <summary>
    ''' 200 + 150 + 150 sums to 500, like every subject list in these classes; this course uses
    ''' BiologiaEGeologia where the dental assistant course uses plain Biologia.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoGestaoAmbiental(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.BiologiaEGeologia, 150)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Two 200-unit social-science subjects plus 100 of Matematica; the same list reappears for two
    ''' courses in the next update.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAnimacaoMediacaoComunitaria(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Psicologia, 200),
            New DiscCientifica(Disciplina.Sociologia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    Private Sub CriaNovoCursoTecnicoComercio(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.Economia, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Identical list to the pharmacy assistant course in the previous update.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAssistenteDentario(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.Biologia, 150)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

End Class
