' Database update step that first fills in curricular-unit (UC) areas for reference courses that
' already exist, then creates two new technical courses. Run passes the school key to the
' inherited MotherRun. The work itself sits in ChildRun, which overrides the base member. ChildRun
' calls the backfill before the two course builders. The backfill guards each creation with
' CursoUCCriadoApenasComUCDeOrigem, and each builder assembles its scientific disciplines and
' hands them to the shared CriaNewCursoBase helper. The only state these steps share is the
' _LogVersao label, which every creation call receives.
Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports Utils = BriteRix.Utils

''' <summary>
''' Implements IUpdateBD through Version, CreatedOn and Run. The class name, the Version string and
''' the _LogVersao label all carry the same number, so the label given to helpers matches what
''' Version reports.
''' </summary>
Class Prof_2012692
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    ''' <summary>
    ''' Label passed to every helper call in this class. It repeats the number returned by Version
    ''' with a text prefix: "Atualizacao 2012.692" against "2012.692".
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.692"

    ''' <summary>
    ''' Identifies this update by a plain version string. Because it overrides the base member, code
    ''' holding a base-type reference gets this value.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.692"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD. A new DateTime is built on each get, but
    ''' always with the same value, so it never reflects when the update actually runs.
    ''' </summary>
    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 6, 26, 10, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point. It does no work of its own and forwards the school key to MotherRun,
    ''' inherited from AtualizacaoHelper.
    ''' </summary>
    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Update body: the UC-area backfill runs first, then the two new courses are created. The
    ''' backfill's reference codes (such as 813RA146) include neither 215RA161 nor 212RA178, so the
    ''' course creation below does not touch the courses the backfill checks.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim descricaoCursoSuporte As String
        Dim portaria As String

        '--------------------------------------------------------------------------------
        '   Garantir que áreas UC foram criadas para cursos que não tinham UC (migrações 684 a 690)
        '       Porque a migração criou o curso referencial, mas faltou criar as áreas UC
        '--------------------------------------------------------------------------------
        Me.CriaUCsCursosCriadosSemUcsMigracoes684a690()


        '--------------------------------------------------------------------------------
        '   Cursos a criar (Junho/Julho 2025)
        '--------------------------------------------------------------------------------
        descricaoCursoSuporte = "(A Partir De 2025/2026)"
        ' Both new courses share this suffix and the portaria text. The builders join the suffix
        ' to the course name with one space, so the first course is stored as "Técnico/a de
        ' Ourivesaria e Joalharia (A Partir De 2025/2026)".
        portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' Arguments in order are name, suffix, internal course code, training area, reference
        ' code, the same reference as an integer, UC-type flag and portaria. The integer is the
        ' area times 1000 plus the digits after "RA": for "215RA161", 215 * 1000 + 161 = 215161.
        Me.CriaNovoCursoTecnicoOurivesariaJoalharia("Técnico/a de Ourivesaria e Joalharia", descricaoCursoSuporte, 90204, 215, "215RA161", 215161, True, portaria)
        ' Same pattern for area 212: "212RA178" gives 212 * 1000 + 178 = 212178. The internal code
        ' 90205 follows the 90204 used on the line above.
        Me.CriaNovoCursoTecnicoLuzSom("Técnico/a de Luz e Som", descricaoCursoSuporte, 90205, 212, "212RA178", 212178, True, portaria)

    End Sub


    ''' <summary>
    ''' Decides whether a course should get its UC areas created. It returns False when
    ''' ExisteCursoUCEfetivamenteCriado reports the course as not created. Otherwise it returns True
    ''' only while ContarUCs finds at most one UC. A count of 0 or 1 gives True and triggers
    ''' creation; a count of 2 or more gives False, so a course already holding several UCs is left
    ''' untouched.
    ''' </summary>
    Private Function CursoUCCriadoApenasComUCDeOrigem(ByVal codigoArea As String,
                                                      ByVal codigoReferencial As String) As Boolean
        ' This check comes first so that ContarUCs is consulted only for a course reported as
        ' created; any other course returns False at once.
        If UpdatesProfissional.Utils.ExisteCursoUCEfetivamenteCriado(codigoArea, codigoReferencial) = False Then
            Return False
        End If

        '*** Logica 'Hardcoded' -> não supesr ter mais de 1 UC quando preenchemos sem UCs
        '   Esta abordagem foi aplicada pois, após executar a função "UpdatesProfissional.Utils.ExisteCursoUCEfetivamenteCriado"  
        '   anterior, ocorreu erro por parte do servidor SQL quando os cursos estão a ser usados por algum ecran ou relatório, 
        '   e portanto, não conseguimos garantir que haverá apenas uma UC nestes cursos correspondendo aos quais foram 
        '   modificados com um UPDATE 684 a 690.

        Return UpdatesProfissional.Utils.ContarUCs(codigoArea, codigoReferencial) <= 1
    End Function


    ''' <summary>
    ''' Walks a fixed list of (area, reference) pairs, where each reference begins with its area
    ''' code. For each pair that passes the guard, it calls the matching CriaAreaUC routine in the
    ''' AREA_UC module for that area. The checks are independent, so one pair failing the guard does
    ''' not skip the others. Several areas repeat with different references, for example 213 with
    ''' 213RA091, 213RA104, 213RA089 and more, so each pair needs its own guard call.
    ''' </summary>
    Private Sub CriaUCsCursosCriadosSemUcsMigracoes684a690()

        '(777)
        If Me.CursoUCCriadoApenasComUCDeOrigem("813", "813RA146") Then
            ' Every block below follows this pattern. The pair passed to the guard must match the
            ' module and routine called inside; here area 813 and reference 813RA146 go with
            ' AREA_UC_813.CriaAreaUC_813_813RA146.
            UpdatesProfissional.AREA_UC_813.CriaAreaUC_813_813RA146(Me._LogVersao)
        End If


        '(578)
        If Me.CursoUCCriadoApenasComUCDeOrigem("525", "525RA130") Then
            UpdatesProfissional.AREA_UC_525.CriaAreaUC_525_525RA130(Me._LogVersao)
        End If


        '(459)
        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA091") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA091(Me._LogVersao)
        End If

        '(408)
        If Me.CursoUCCriadoApenasComUCDeOrigem("815", "815RA149") Then
            UpdatesProfissional.AREA_UC_815.CriaAreaUC_815_815RA149(Me._LogVersao)
        End If

        '(734)
        If Me.CursoUCCriadoApenasComUCDeOrigem("812", "812RA177") Then
            UpdatesProfissional.AREA_UC_812.CriaAreaUC_812_812RA177(Me._LogVersao)
        End If
        ' This second block under the same parenthesised marker is evaluated on its own, like
        ' every other block; it does not depend on the outcome of the block above.
        If Me.CursoUCCriadoApenasComUCDeOrigem("761", "761RA165") Then
            UpdatesProfissional.AREA_UC_761.CriaAreaUC_761_761RA165(Me._LogVersao)
        End If

        '(277)
        If Me.CursoUCCriadoApenasComUCDeOrigem("523", "523RA129") Then
            UpdatesProfissional.AREA_UC_523.CriaAreaUC_523_523RA129(Me._LogVersao)
        End If

        '(383)
        If Me.CursoUCCriadoApenasComUCDeOrigem("481", "481RA116") Then
            UpdatesProfissional.AREA_UC_481.CriaAreaUC_481_481RA116(Me._LogVersao)
        End If

        '(262)
        If Me.CursoUCCriadoApenasComUCDeOrigem("812", "812RA145") Then
            ' Area 812 appears again with a different reference (812RA177 earlier, 812RA145 here).
            ' Both calls go to AREA_UC_812, but to separate routines named after each reference.
            UpdatesProfissional.AREA_UC_812.CriaAreaUC_812_812RA145(Me._LogVersao)
        End If


        '(204)
        If Me.CursoUCCriadoApenasComUCDeOrigem("522", "522RA182") Then
            UpdatesProfissional.AREA_UC_522.CriaAreaUC_522_522RA182(Me._LogVersao)
        End If

        '(198)
        If Me.CursoUCCriadoApenasComUCDeOrigem("523", "523RA128") Then
            UpdatesProfissional.AREA_UC_523.CriaAreaUC_523_523RA128(Me._LogVersao)
        End If

        '(120)
        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA104") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA104(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("345", "345RA113") Then
            UpdatesProfissional.AREA_UC_345.CriaAreaUC_345_345RA113(Me._LogVersao)
        End If


        '(738)
        If Me.CursoUCCriadoApenasComUCDeOrigem("727", "727RA140") Then
            UpdatesProfissional.AREA_UC_727.CriaAreaUC_727_727RA140(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("811", "811RA144") Then
            UpdatesProfissional.AREA_UC_811.CriaAreaUC_811_811RA144(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("346", "346RA153") Then
            UpdatesProfissional.AREA_UC_346.CriaAreaUC_346_346RA153(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("850", "850RA168") Then
            UpdatesProfissional.AREA_UC_850.CriaAreaUC_850_850RA168(Me._LogVersao)
        End If

        '(63)
        If Me.CursoUCCriadoApenasComUCDeOrigem("762", "762RA166") Then
            UpdatesProfissional.AREA_UC_762.CriaAreaUC_762_762RA166(Me._LogVersao)
        End If

        '(210)
        If Me.CursoUCCriadoApenasComUCDeOrigem("341", "341RA107") Then
            UpdatesProfissional.AREA_UC_341.CriaAreaUC_341_341RA107(Me._LogVersao)
        End If

        '(719)

        If Me.CursoUCCriadoApenasComUCDeOrigem("724", "724RA158") Then
            UpdatesProfissional.AREA_UC_724.CriaAreaUC_724_724RA158(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("762", "762RA184") Then
            UpdatesProfissional.AREA_UC_762.CriaAreaUC_762_762RA184(Me._LogVersao)
        End If

        '(26)
        If Me.CursoUCCriadoApenasComUCDeOrigem("342", "342RA172") Then
            UpdatesProfissional.AREA_UC_342.CriaAreaUC_342_342RA172(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("861", "861RA102") Then
            UpdatesProfissional.AREA_UC_861.CriaAreaUC_861_861RA102(Me._LogVersao)
        End If

        '(755)
        If Me.CursoUCCriadoApenasComUCDeOrigem("522", "522RA125") Then
            UpdatesProfissional.AREA_UC_522.CriaAreaUC_522_522RA125(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA089") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA089(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("481", "481RA117") Then
            UpdatesProfissional.AREA_UC_481.CriaAreaUC_481_481RA117(Me._LogVersao)
        End If

        '(304)

        If Me.CursoUCCriadoApenasComUCDeOrigem("521", "521RA122") Then
            UpdatesProfissional.AREA_UC_521.CriaAreaUC_521_521RA122(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA173") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA173(Me._LogVersao)
        End If


        '(534)
        If Me.CursoUCCriadoApenasComUCDeOrigem("342", "342RA111") Then
            UpdatesProfissional.AREA_UC_342.CriaAreaUC_342_342RA111(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("341", "341RA108") Then
            UpdatesProfissional.AREA_UC_341.CriaAreaUC_341_341RA108(Me._LogVersao)
        End If

        '(408)
        If Me.CursoUCCriadoApenasComUCDeOrigem("762", "762RA199") Then
            UpdatesProfissional.AREA_UC_762.CriaAreaUC_762_762RA199(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("815", "815RA147") Then
            UpdatesProfissional.AREA_UC_815.CriaAreaUC_815_815RA147(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("815", "815RA148") Then
            UpdatesProfissional.AREA_UC_815.CriaAreaUC_815_815RA148(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("819", "819RA150") Then
            UpdatesProfissional.AREA_UC_819.CriaAreaUC_819_819RA150(Me._LogVersao)
        End If

        '(631)
        If Me.CursoUCCriadoApenasComUCDeOrigem("542", "542RA156") Then
            UpdatesProfissional.AREA_UC_542.CriaAreaUC_542_542RA156(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("543", "543RA087") Then
            UpdatesProfissional.AREA_UC_543.CriaAreaUC_543_543RA087(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("521", "521RA120") Then
            UpdatesProfissional.AREA_UC_521.CriaAreaUC_521_521RA120(Me._LogVersao)
        End If

        '(567)
        If Me.CursoUCCriadoApenasComUCDeOrigem("582", "582RA164") Then
            UpdatesProfissional.AREA_UC_582.CriaAreaUC_582_582RA164(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("341", "341RA109") Then
            UpdatesProfissional.AREA_UC_341.CriaAreaUC_341_341RA109(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("542", "542RA134") Then
            UpdatesProfissional.AREA_UC_542.CriaAreaUC_542_542RA134(Me._LogVersao)
        End If

        '(675)
        If Me.CursoUCCriadoApenasComUCDeOrigem("522", "522RA126") Then
            UpdatesProfissional.AREA_UC_522.CriaAreaUC_522_522RA126(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("861", "861RA169") Then
            UpdatesProfissional.AREA_UC_861.CriaAreaUC_861_861RA169(Me._LogVersao)
        End If

        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA090") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA090(Me._LogVersao)
        End If

        '(34)
        If Me.CursoUCCriadoApenasComUCDeOrigem("521", "521RA121") Then
            UpdatesProfissional.AREA_UC_521.CriaAreaUC_521_521RA121(Me._LogVersao)
        End If

        '(68)
        If Me.CursoUCCriadoApenasComUCDeOrigem("729", "729RA141") Then
            UpdatesProfissional.AREA_UC_729.CriaAreaUC_729_729RA141(Me._LogVersao)
        End If

        '(502)
        If Me.CursoUCCriadoApenasComUCDeOrigem("621", "621RA204") Then
            UpdatesProfissional.AREA_UC_621.CriaAreaUC_621_621RA204(Me._LogVersao)
        End If
        If Me.CursoUCCriadoApenasComUCDeOrigem("621", "621RA138") Then
            UpdatesProfissional.AREA_UC_621.CriaAreaUC_621_621RA138(Me._LogVersao)
        End If

        '(371)
        If Me.CursoUCCriadoApenasComUCDeOrigem("213", "213RA171") Then
            UpdatesProfissional.AREA_UC_213.CriaAreaUC_213_213RA171(Me._LogVersao)
        End If

        '(827)
        If Me.CursoUCCriadoApenasComUCDeOrigem("811", "811RA002") Then
            ' Last pair in the list. Its reference keeps the three-digit zero-padded number,
            ' 811RA002, exactly as in the routine name CriaAreaUC_811_811RA002.
            UpdatesProfissional.AREA_UC_811.CriaAreaUC_811_811RA002(Me._LogVersao)
        End If

    End Sub


    ''' <summary>
    ''' Builds this course's scientific-discipline list and passes it, together with every received
    ''' argument and _LogVersao, to CriaNewCursoBase. The stored name is nomeCurso, one space, then
    ''' vigenciaCurricular.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoOurivesariaJoalharia(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)
        Dim discCientifica As List(Of DiscCientifica)

        ' Three disciplines with amounts 200, 200 and 100, totalling 500. The Luz e Som builder
        ' below uses an identical list.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 200),
                                           New DiscCientifica(Disciplina.Matematica, 100)
                                                          }

        ' The provider name string is the first argument of every CriaNewCursoBase call in this
        ' class, and _LogVersao is always the last.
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
    ''' Same body as the Ourivesaria builder; the two differ only in the arguments ChildRun passes.
    ''' The discipline lists are separate literals, so editing one does not change the other.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoLuzSom(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)
        Dim discCientifica As List(Of DiscCientifica)

        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 200),
                                           New DiscCientifica(Disciplina.Matematica, 100)
                                                          }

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
