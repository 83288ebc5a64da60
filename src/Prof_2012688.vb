' Adds the largest batch of vocational courses in this set of updates, following the same route as
' the others. Run forwards the school key from IUpdateBD to the inherited MotherRun, and ChildRun
' overrides the base member and calls private helpers in a fixed order. Each helper fills its own
' list of subject and number pairs before passing it to Utils.CriaNewCursoBase, with the joined
' course name, coded identifiers, type flag, regulation text and the _LogVersao label. The helpers
' are declared in a different order from the one ChildRun calls them in, so the call list, not the
' declaration order, decides creation order.
Imports GalmelioMais.Core.Domain.Entities

Friend Class Prof_2012688
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed to CriaNewCursoBase with each course; it carries the same text Version returns,
    ''' so changing one without the other leaves logs naming a different version.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.688"

    ''' <summary>
    ''' Bare version text; _LogVersao holds this same text after a prefix.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.688"
    End Function

    ''' <summary>
    ''' Constant value for IUpdateBD, rebuilt on each read rather than recorded at run time.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 6, 9, 18, 18, 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any inherited Run, so the interface call arrives here and forwards pkEscola
    ''' unchanged to MotherRun; a call through an AtualizacaoHelper reference would bind to a base
    ''' Run if one exists.
    ''' </summary>
    Public Shadows Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Creates the courses sequentially in this order, with internal codes consecutive from 90168
    ''' to 90178. Nothing catches errors, so an exception in one helper leaves the courses before it
    ''' created and the ones after it never attempted. Area codes repeat across calls (762, 213 and
    ''' 342 twice each), so only the reference pair and internal code tell courses apart.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The leading space here plus the space in each helper's format string leaves two spaces
        ' between course name and suffix.
        Const VIGENCIA_CURRICULAR As String = " (A Partir De 2025/2026)"
        Const PORTARIA As String = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Reference 762RA184 and integer 762184 share every digit, with area 762 as the first
        ' three; the same area is passed again for a later course.
        CriaNovoCursoTecnicoApoioFamiliaComunidade("Técnico/a de Apoio à Família e à Comunidade", VIGENCIA_CURRICULAR, 90168, 762, "762RA184", 762184, True, PORTARIA)
        CriaNovoCursoTecnicoOrganizacaoEventos("Técnico/a de Organização de Eventos", VIGENCIA_CURRICULAR, 90169, 342, "342RA172", 342172, True, PORTARIA)
        CriaNovoCursoBombeiro("Bombeiro/a", VIGENCIA_CURRICULAR, 90170, 861, "861RA102", 861102, True, PORTARIA)
        CriaNovoCursoTecnicoSistemasEolicosFotovoltaicos("Técnico/a de Sistemas Eólicos e Fotovoltaicos", VIGENCIA_CURRICULAR, 90171, 522, "522RA125", 522125, True, PORTARIA)
        ' Integer 213089 mirrors the string 213RA089; the zero survives in the literal because it
        ' follows the leading digits, so the string-to-integer match still holds.
        CriaNovoCursoTecnicoAudiovisuais("Técnico/a de Audiovisuais", VIGENCIA_CURRICULAR, 90172, 213, "213RA089", 213089, True, PORTARIA)
        CriaNovoCursoTecnicoInformaticaGestao("Técnico/a de Informática de Gestão", VIGENCIA_CURRICULAR, 90173, 481, "481RA117", 481117, True, PORTARIA)
        CriaNovoCursoTecnicoManutencaoIndustrialMecatronica("Técnico/a de Manutenção Industrial/Mecatrónica", VIGENCIA_CURRICULAR, 90174, 521, "521RA122", 521122, True, PORTARIA)
        CriaNovoCursoTecnicoFotografia("Técnico/a de Fotografia", VIGENCIA_CURRICULAR, 90175, 213, "213RA173", 213173, True, PORTARIA)
        CriaNovoCursoTecnicoComMarketingRPPublicidade("Técnico/a de Comunicação, Marketing, Relações-Públicas e Publicidade", VIGENCIA_CURRICULAR, 90176, 342, "342RA111", 342111, True, PORTARIA)
        CriaNovoCursoTecnicoLogistica("Técnico/a de Logística", VIGENCIA_CURRICULAR, 90177, 341, "341RA108", 341108, True, PORTARIA)
        CriaNovoCursoTecnicoApoioIntervencaoSocial("Técnico/a de Apoio à Intervenção Social", VIGENCIA_CURRICULAR, 90178, 762, "762RA199", 762199, True, PORTARIA)
    End Sub

    ''' <summary>
    ''' Builds this course's subject list and delegates creation to Utils.CriaNewCursoBase, as every
    ''' helper here does; 200 + 200 + 100 totals 500, the same sum found in every list of these
    ''' classes.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoApoioFamiliaComunidade(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Psicologia, 200),
            New DiscCientifica(Disciplina.Sociologia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        ' Name is the only value computed; the provider name string and _LogVersao are fixed per
        ' class, and the remaining arguments pass through from ChildRun unchanged.
        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Split 200 + 150 + 150 across mathematics, physics-and-chemistry and biology-and-geology,
    ''' identical to the environmental management course in the previous update.
    ''' </summary>
    Private Sub CriaNovoCursoBombeiro(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.BiologiaEGeologia, 150)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Uses the single combined PsicologiaSociologia entry, unlike the helpers that list Psicologia
    ''' and Sociologia as two entries of 200 each.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoOrganizacaoEventos(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.PsicologiaSociologia, 200),
            New DiscCientifica(Disciplina.Economia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Pairs GeometriaDescritiva 200 with Matematica 200 and FisicaEQuimica 100, the only list in
    ''' these classes with that subject.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoFabricoComponentesConstrucaoMetalica(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Two-entry 300 + 200 list, shared with the industrial maintenance course below and the
    ''' electrical and electronics courses in the first update.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSistemasEolicosFotovoltaicos(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Same list as the multimedia course in the first update, with Disciplina.Fisica alone for the
    ''' last 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAudiovisuais(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Fisica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Mathematics 300 and economics 200, the same split used for the commerce and management
    ''' courses.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoInformaticaGestao(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.Economia, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    Private Sub CriaNovoCursoTecnicoManutencaoIndustrialMecatronica(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' HistoriaCulturaArtes and FisicaEQuimica take 200 each, leaving 100 for Matematica.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoFotografia(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Like the events course, relies on the combined PsicologiaSociologia entry, here beside
    ''' HistoriaCulturaArtes.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoComMarketingRPPublicidade(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.PsicologiaSociologia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Economics, mathematics and psychology at 200, 200 and 100, matching the cooking and
    ''' restaurant course.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoLogistica(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Economia, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Psicologia, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Same three entries as the family and community support helper above.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoApoioIntervencaoSocial(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim lstNewDiscCientifica As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Psicologia, 200),
            New DiscCientifica(Disciplina.Sociologia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, lstNewDiscCientifica, portaria, _LogVersao)
    End Sub

End Class
