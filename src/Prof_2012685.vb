' Registers a database update that adds a set of vocational courses: the interface Run hands the
' school key to the inherited MotherRun, and ChildRun, which overrides a member of
' AtualizacaoHelper, calls one private helper per course in a fixed order. Each helper builds its
' own list of scientific subjects paired with a number. It then passes that list to
' Utils.CriaNewCursoBase, together with the course name joined to a validity suffix, the coded
' identifiers, the type flag, the regulation text and this update's log label. The helpers share
' no state beyond the log label field, which nothing here reassigns.
Imports GalmelioMais.Core.Domain.Entities

Friend Class Prof_2012685
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label sent with every CriaNewCursoBase call in this class; it embeds the same text that
    ''' Version returns, so the two must change together or logged records will name a different
    ''' version than the update reports.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.685"

    Public Overrides Function Version() As String
        Return "2012.685"
    End Function

    ''' <summary>
    ''' Fixed value required by IUpdateBD; a new Date is built on each read, so it is a constant
    ''' chosen in code, not the moment the update ran.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 5, 25, 10, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any inherited Run instead of overriding it, so a call through IUpdateBD lands
    ''' here and forwards the school key unchanged to MotherRun; if the base declares its own Run, a
    ''' call through an AtualizacaoHelper reference binds to that one instead.
    ''' </summary>
    Public Shadows Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Courses are created one after another in the order written, with no error handling, so an
    ''' exception from any helper stops the ones after it while those before it stay created. Every
    ''' call passes True for the type flag and its own internal code, consecutive from 90156 to
    ''' 90162.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' String.Format puts a space between the name and this suffix, and the suffix already
        ' starts with a space, so each stored name has two spaces before the parenthesis; code
        ' that looks courses up by name must match that exact text.
        Const VIGENCIA_CURRICULAR As String = " (A Partir De 2025/2026)"
        Const PORTARIA As String = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' Each call follows one pattern: the area argument (812) is the first three digits of the
        ' reference string 812RA145, and the integer reference 812145 is that string with the
        ' letters taken out.
        CriaNovoCursoTecnicoTurismo("Técnico/a de Turismo", VIGENCIA_CURRICULAR, 90156, 812, "812RA145", 812145, True, PORTARIA)
        CriaNovoCursoTecnicoInstalacoesEletricas("Técnico/a de Instalações Elétricas", VIGENCIA_CURRICULAR, 90157, 522, "522RA182", 522182, True, PORTARIA)
        CriaNovoCursoTecnicoEletronicaAutomacao("Técnico/a de Eletrónica e Automação", VIGENCIA_CURRICULAR, 90158, 523, "523RA128", 523128, True, PORTARIA)
        CriaNovoCursoTecnicoMultimedia("Técnico/a de Multimédia", VIGENCIA_CURRICULAR, 90159, 213, "213RA104", 213104, True, PORTARIA)
        CriaNovoCursoTecnicoGestaoAdministracao("Técnico/a de Gestão e Administração", VIGENCIA_CURRICULAR, 90160, 345, "345RA113", 345113, True, PORTARIA)
        CriaNovoCursoTecnicoAuxiliarFarmacia("Técnico/a Auxiliar de Farmácia", VIGENCIA_CURRICULAR, 90161, 727, "727RA140", 727140, True, PORTARIA)
        CriaNovoCursoTecnicoCozinhaRestauracao("Técnico/a de Cozinha e Restauração", VIGENCIA_CURRICULAR, 90162, 811, "811RA144", 811144, True, PORTARIA)
    End Sub

    ''' <summary>
    ''' Builds this course's subject list and delegates the insert to Utils.CriaNewCursoBase; the
    ''' helpers in this class differ only in the list they build, and each list's numbers total 500,
    ''' here 200 + 200 + 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoTurismo(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Geografia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        ' Only the joined name is computed here; the provider name string and _LogVersao are fixed
        ' for the class, and every other argument is forwarded unchanged from ChildRun.
        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Same two-entry list as the electronics course below, 300 + 200 for a total of 500.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoInstalacoesEletricas(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    Private Sub CriaNovoCursoTecnicoEletronicaAutomacao(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Uses Disciplina.Fisica on its own rather than FisicaEQuimica; 200 + 200 + 100 again totals
    ''' 500.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMultimedia(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Fisica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    Private Sub CriaNovoCursoTecnicoGestaoAdministracao(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.Economia, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Splits the 500 as 200 + 150 + 150 across three subjects.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAuxiliarFarmacia(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.Biologia, 150)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Same economics, mathematics and psychology split (200 + 200 + 100) that the logistics course
    ''' in a later update uses.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoCozinhaRestauracao(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Economia, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Psicologia, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

End Class
