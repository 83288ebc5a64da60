Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports GalmelioMais.Core.Extensions
Imports Utils = BriteRix.Utils

''' <summary>
''' Update step that adds six courses with internal codes 90198 to 90203 in order. Each goes through
''' its own method with its own science subjects.
''' </summary>
Class Prof_2012691
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Tag handed to every helper call in this step, so rows it writes can be traced to update
    ''' 2012.691.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.691"

    ''' <summary>
    ''' Version returns this step's identifier. The same number also appears inside the _LogVersao
    ''' text, so a change to one should be made to the other to keep the version and the tag on
    ''' written rows in step.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.691"
    End Function

    ''' <summary>
    ''' CreatedOn exposes a fixed timestamp through IUpdateBD. The value is built anew on each read
    ''' but from constant parts, so every read gives the same result.
    ''' </summary>
    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 6, 25, 19, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run is the IUpdateBD entry point and does no work itself. It hands the school key,
    ''' unchanged, to the inherited MotherRun from AtualizacaoHelper, while the course creation for
    ''' this step lives in the ChildRun override below.
    ''' </summary>
    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' ChildRun sets two strings once and then makes six calls, one per course, in internal-code
    ''' order from 90198 to 90203. Every call gets the same suffix, the same portaria and True for
    ''' cursoDoTipoUC. Only the name, internal code, area, referencial string and its integer form
    ''' change from one call to the next.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim descricaoCursoSuporte As String
        Dim portaria As String

        '--------------------------------------------------------------------------------
        '   Cursos a criar (Junho/Julho 2025)
        '--------------------------------------------------------------------------------
        descricaoCursoSuporte = " (A Partir De 2025/2026)"
        ' All six courses share this portaria text and the suffix above.
        portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' Creates the Animação 2D e 3D course. CriaNovoCursoTecnicoDesenhoProjetoDesignIndustrial
        ' only supplies its subject list; the course name comes from the first argument.
        Me.CriaNovoCursoTecnicoDesenhoProjetoDesignIndustrial("Técnico/a de Animação 2D e 3D", descricaoCursoSuporte, 90198, 213, "213RA088", 213088, True, portaria)
        ' "521RA123" gives the integer reference 521123: the area digits followed by the digits
        ' after "RA". Area 521 repeats the first three characters.
        Me.CriaNovoCursoTecnicoProgramacaoMaquinacaoCNC("Técnico/a de Programação e Maquinação CNC", descricaoCursoSuporte, 90199, 521, "521RA123", 521123, True, portaria)
        ' Same area 521 as the line above; only the referencial and the internal code differ.
        Me.CriaNovoCursoTecnicoFabricoComponentesConstrucaoMetalica("Técnico/a de Fabrico de Componentes de Construção Metálica", descricaoCursoSuporte, 90200, 521, "521RA174", 521174, True, portaria)
        ' This is the third course in area 521. "521RA175" gives 521175 by the same
        ' area-plus-digits rule, and the internal code 90201 follows 90200 from the line above.
        Me.CriaNovoCursoTecnicoPlaneamentoIndustrial("Técnico/a de Planeamento Industrial", descricaoCursoSuporte, 90201, 521, "521RA175", 521175, True, portaria)
        ' The only course in this step with two science subjects instead of three.
        Me.CriaNovoCursoTecnicoRedesEletricas("Técnico/a de Redes Elétricas", descricaoCursoSuporte, 90202, 522, "522RA190", 522190, True, portaria)
        ' Area 341 appears only on this line. "341RA110" still gives 341110 by the same rule, and
        ' 90203 is the last of the six consecutive internal codes.
        Me.CriaNovoCursoTecnicoVisualMerchandising("Técnico/a de Visual Merchandising", descricaoCursoSuporte, 90203, 341, "341RA110", 341110, True, portaria)


    End Sub

    ''' <summary>
    ''' Subject list used for the Animação 2D e 3D course created in ChildRun.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoProjetoDesignIndustrial(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)

        ' The list is created fresh on each call, so the six courses never share one list
        ' instance.
        Dim discCientifica As List(Of DiscCientifica)

        ' Science subjects with their hours: 200 + 200 + 100 = 500 in total.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
                                           New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
                                           New DiscCientifica(Disciplina.Matematica, 100)
                                                          }

        ' All six methods make this call with the same argument order. The course name is
        ' nomeCurso, a space and the vigência suffix, so the first course's name starts with
        ' "Técnico/a de Animação 2D e 3D" followed by the suffix. The provider name is the literal
        ' "SubSonicProvider", so changing it means editing all six calls.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub


    ''' <summary>
    ''' Supplies the subject list for the Programação e Maquinação CNC course, internal code 90199.
    ''' It is the only list in this step that uses Disciplina.Fisica. Apart from that list, the
    ''' method matches the other five.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProgramacaoMaquinacaoCNC(ByVal nomeCurso As String,
                                     ByVal vigenciaCurricular As String,
                                     ByVal codigoInternoNovoCurso As Integer,
                                     ByVal areaFormacaoUFCD As Integer,
                                     ByVal codigoReferenciaUFCD As String,
                                     ByVal codigoReferenciaUFCDInt As Integer,
                                     ByVal cursoDoTipoUC As Boolean,
                                     ByVal portaria As String)

        Dim discCientifica As List(Of DiscCientifica)

        ' This list uses Física, not Física e Química; 200 + 200 + 100 = 500 in total.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 200),
                                           New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
                                           New DiscCientifica(Disciplina.Fisica, 100)
                                                          }

        ' Same call as in the other methods, with _LogVersao tagging what is written as coming
        ' from this step.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub

    ''' <summary>
    ''' Supplies the subject list for the Fabrico de Componentes de Construção Metálica course,
    ''' internal code 90200 and referencial 521RA174 in ChildRun.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoFabricoComponentesConstrucaoMetalica(ByVal nomeCurso As String,
                                 ByVal vigenciaCurricular As String,
                                 ByVal codigoInternoNovoCurso As Integer,
                                 ByVal areaFormacaoUFCD As Integer,
                                 ByVal codigoReferenciaUFCD As String,
                                 ByVal codigoReferenciaUFCDInt As Integer,
                                 ByVal cursoDoTipoUC As Boolean,
                                 ByVal portaria As String)

        Dim discCientifica As List(Of DiscCientifica)

        ' 200 + 200 + 100 = 500 in total. The list matches
        ' CriaNovoCursoTecnicoPlaneamentoIndustrial, but it is kept separate so either course can
        ' change alone.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 200),
                                           New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 100)
                                                          }

        ' Two string parameters, codigoReferenciaUFCD and portaria, and two integer parameters,
        ' areaFormacaoUFCD and codigoReferenciaUFCDInt, sit in this argument list. Swapping either
        ' pair would still compile, so the order must be checked against CriaNewCursoBase's
        ' parameters.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub

    ''' <summary>
    ''' Supplies the subject list for the Planeamento Industrial course, internal code 90201. It
    ''' takes Matemática, Geometria Descritiva and Física e Química, like the construção metálica
    ''' course.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoPlaneamentoIndustrial(ByVal nomeCurso As String,
                                 ByVal vigenciaCurricular As String,
                                 ByVal codigoInternoNovoCurso As Integer,
                                 ByVal areaFormacaoUFCD As Integer,
                                 ByVal codigoReferenciaUFCD As String,
                                 ByVal codigoReferenciaUFCDInt As Integer,
                                 ByVal cursoDoTipoUC As Boolean,
                                 ByVal portaria As String)

        Dim discCientifica As List(Of DiscCientifica)

        ' Same subjects and hours as the construção metálica course, 500 in total.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 200),
                                           New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 100)
                                                          }

        ' Identical to the call in the construção metálica method. The two courses differ only by
        ' the name, internal code and referencial that ChildRun passes in.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub

    ''' <summary>
    ''' Supplies the subject list for the Redes Elétricas course, internal code 90202 in area 522.
    ''' Matemática carries 300 hours here instead of 200 or 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoRedesEletricas(ByVal nomeCurso As String,
                                 ByVal vigenciaCurricular As String,
                                 ByVal codigoInternoNovoCurso As Integer,
                                 ByVal areaFormacaoUFCD As Integer,
                                 ByVal codigoReferenciaUFCD As String,
                                 ByVal codigoReferenciaUFCDInt As Integer,
                                 ByVal cursoDoTipoUC As Boolean,
                                 ByVal portaria As String)

        Dim discCientifica As List(Of DiscCientifica)

        ' 300 + 200 = 500, which is the same total as the three-subject lists.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 300),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 200)
                                                          }

        ' The two-element list is passed in exactly the same way as the three-element lists. Any
        ' change to the argument order must be repeated in all six methods to keep them
        ' consistent.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub

    ''' <summary>
    ''' Supplies the subject list for the Visual Merchandising course, internal code 90203. It has
    ''' the same three subjects and hours as the Animação 2D e 3D method but is kept in its own
    ''' method, as each course is.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoVisualMerchandising(ByVal nomeCurso As String,
                             ByVal vigenciaCurricular As String,
                             ByVal codigoInternoNovoCurso As Integer,
                             ByVal areaFormacaoUFCD As Integer,
                             ByVal codigoReferenciaUFCD As String,
                             ByVal codigoReferenciaUFCDInt As Integer,
                             ByVal cursoDoTipoUC As Boolean,
                             ByVal portaria As String)

        Dim discCientifica As List(Of DiscCientifica)

        ' Same subjects and hours as the Animação 2D e 3D list, 500 in total.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
                                           New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
                                           New DiscCientifica(Disciplina.Matematica, 100)
                                                          }

        ' This is the last course creation in the step. Its referencial arguments, "341RA110" and
        ' 341110, come unchanged from the final call in ChildRun.
        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub

End Class
