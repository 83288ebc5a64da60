''' <summary>
''' Defines database update "2012.511". Run passes the school key to the inherited MotherRun. The
''' overridden ChildRun first builds a professional course named for audiovisual technicians, then
''' calls the UFCD area 213 routine. Both steps use the "SubSonicProvider" provider and the log
''' label held in _LogVersao. The course builder first checks C_Curso for a matching course and
''' returns if it finds one, so a rerun does not create a second copy. Otherwise it gathers the
''' subject entries and the module lists for each subject in memory, hands them to CriaNovoCurso,
''' and then marks the new row as official with its UFCD codes in a separate UPDATE.
''' </summary>
Friend Class Prof_2012511
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' This label goes unchanged to both the UFCD area routine and CriaNovoCurso, so both steps of
    ''' this update log under the same text.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.511"

    ''' <summary>
    ''' Returns the same number that appears in _LogVersao. The two are separate literals, so
    ''' changing one leaves the other as it is.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.511"
    End Function
    ''' <summary>
    ''' Returns a fixed timestamp built from literals rather than the current clock, so every call
    ''' and every instance give the same value.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 07, 04, 17, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' Only forwards the school key to the inherited MotherRun and adds no work of its own.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The course step comes first. Its early exits only leave the course builder, so the UFCD area
    ''' call below still runs whether or not a course was created. Both calls get the provider name
    ''' as a literal, and neither uses pkEscola.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ''Novo Curso de Técnico de Audiovisuais (A Partir De 2016/2017)
        CriaNovoCursoTecnicoAudioVisuais("SubSonicProvider", 90104, 213, 213370)

        'UFCD
        UpdatesProfissional.AREA_UFCD_213_V4.CriaAreaUFCD_213_V4("SubSonicProvider", _LogVersao)

    End Sub


    ''' <summary>
    ''' Builds one entry in Disciplinas per subject and a matching module list in ModulosPorDisciplina, creates
    ''' the course, then marks it as official with its UFCD codes. Nothing is written until
    ''' CriaNovoCurso, so an early exit leaves the database unchanged.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAudioVisuais(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' This list collects every entry of the course, including those
        ' added after the Ano 2 comment; they differ in the last field (13, 6 or 14).
        Dim Disciplinas As New List(Of String)
        ' Starts as the list for the first subject. Each later block assigns a fresh list before
        ' filling it, because the dictionary keeps a reference to the list it was given. Refilling
        ' the same object would also change the modules stored for the earlier subject.
        Dim Modulos As New List(Of Integer)
        ' Keyed by the number in the first '#' field of each Disciplinas entry. Dictionary.Add throws
        ' on a repeated key, so each subject may appear only once in the course.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 until CriaNovoCurso returns the key of the created row, which the final UPDATE
        ' then uses in its WHERE clause.
        Dim pkCursoNovo As Integer = 0

        ' These five values are used twice, in the existence check and in the CriaNovoCurso call.
        ' A change here therefore alters both what counts as an existing course and what gets
        ' created.
        Dim NomeCursoNovo As String = "Técnico de Audiovisuais (A Partir De 2016/2017)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        'Ciências da Vida e da Terra
        Dim pkDisciplinaCienciasVidaTerra As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        'Comunicação e Expressão em Língua Portuguesa
        Dim pkDisciplinaComunicacaoExpressaoLinguaPortuguesa As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        'Área Vocacional
        Dim pkDisciplinaAreaVocacional As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        'Prática Simulada ou SimulAtiva
        Dim pkDisciplinaPraticaSimuladaSimulativa As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        'Narrativa I
        Dim pkDisciplinaNarrativa As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        'Tecnica Audiovisual I
        Dim pkDisciplinaTecnicaAudiovisual As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        'Fotografia I
        Dim pkDisciplinaFotografia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        ' A course matches only when name, starting year, duration, teaching system and level all
        ' agree; one that differs in any of them is not treated as existing. GROUP BY PK_Curso
        ' yields one row per matching course.
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso " & _
                "FROM C_Curso " & _
                "WHERE (Nome = '" & NomeCursoNovo & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND " & _
                "(FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") " & _
                "GROUP BY PK_Curso"
        ' The SELECT is sent with the provider's default connection string and an empty parameter
        ' set, and its rows come back as a DataTable.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Any row means the course already exists, for example from an earlier run of this update.
        ' The method then stops, and none of the module lookups below take place.
        If dt.Rows.Count > 0 Then Exit Sub

        ''Cria novo curso Profissional
        'Ano 1
        Disciplinas.Add("578#1#320##13")
        ' Each entry is a '#'-separated string of five fields. In "578#1#320##13" the fourth field
        ' is empty, while "399#2#220#21#13" fills it. The second field counts 1, 2, 3 up to 20 in
        ' the order the entries are added. Inside this With block .Add targets the dictionary, so
        ' it stores the list filled just above under key 578.
        With ModulosPorDisciplina
            ' These module IDs come from translating internal codes with
            ' DaIDModuloPeloCodigoInterno, so the stored values depend on what that lookup finds
            ' at run time.
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
            .Add(578, Modulos)
        End With
        Disciplinas.Add("399#2#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            ' Unlike the blocks that translate internal codes, these values go into the list as
            ' literals, stored exactly as written with no lookup.
            Modulos.Add(89)
            Modulos.Add(90)
            Modulos.Add(91)
            Modulos.Add(92)
            Modulos.Add(93)
            Modulos.Add(94)
            Modulos.Add(95)
            Modulos.Add(96)
            Modulos.Add(97)
            .Add(399, Modulos)
        End With
        Disciplinas.Add("331#3#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(98)
            Modulos.Add(99)
            Modulos.Add(100)
            Modulos.Add(101)
            Modulos.Add(102)
            Modulos.Add(103)
            Modulos.Add(104)
            Modulos.Add(105)
            Modulos.Add(106)
            .Add(331, Modulos)
        End With
        Disciplinas.Add("274#4#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
            .Add(274, Modulos)
        End With
        Disciplinas.Add("17#5#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            .Add(17, Modulos)
        End With
        Disciplinas.Add("401#6#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            .Add(401, Modulos)
        End With
        Disciplinas.Add("333#7#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            .Add(333, Modulos)
        End With
        Disciplinas.Add("275#8#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            .Add(275, Modulos)
        End With
        Disciplinas.Add("20#9#220#21#13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            .Add(20, Modulos)
        End With
        Disciplinas.Add("63#10#220##13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(107)
            Modulos.Add(108)
            Modulos.Add(109)
            Modulos.Add(110)
            Modulos.Add(111)
            Modulos.Add(112)
            .Add(63, Modulos)
        End With
        Disciplinas.Add("810#11#100##13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(810, Modulos)
        End With
        Disciplinas.Add("241#12#140##13")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            Modulos.Add(113)
            Modulos.Add(114)
            Modulos.Add(115)
            Modulos.Add(116)
            Modulos.Add(117)
            Modulos.Add(118)
            Modulos.Add(119)
            Modulos.Add(120)
            Modulos.Add(121)
            Modulos.Add(122)
            Modulos.Add(123)
            Modulos.Add(124)
            Modulos.Add(126)
            Modulos.Add(127)
            Modulos.Add(128)
            ' A List keeps insertion order, so 125 ends up last, after 128, and any use of this
            ' list in order sees it there.
            Modulos.Add(125)
            .Add(241, Modulos)
        End With
        ''Ano 2

        Disciplinas.Add("376#13#200##6")
        ' From here the entries end in 6 rather than 13. The second field goes on from 13 instead
        ' of restarting, so the running count spans the whole course.
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)

            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
            ' Internal codes 1939 and 1944 sit among the 514x codes, and their positions in the
            ' list follow the order of these calls.
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))

            .Add(376, Modulos)
        End With

        Disciplinas.Add("461#14#200##6")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)
            ' Sixteen literal values, 20 through 35, added in ascending order.
            Modulos.Add(20)
            Modulos.Add(21)
            Modulos.Add(22)
            Modulos.Add(23)
            Modulos.Add(24)
            Modulos.Add(25)
            Modulos.Add(26)
            Modulos.Add(27)
            Modulos.Add(28)
            Modulos.Add(29)
            Modulos.Add(30)
            Modulos.Add(31)
            Modulos.Add(32)
            Modulos.Add(33)
            Modulos.Add(34)
            Modulos.Add(35)
            .Add(461, Modulos)
        End With

        Disciplinas.Add("314#15#100##6")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)

            ' Thirteen codes: three from the 290x range, followed by ten running from 4875 to
            ' 4884.
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            .Add(314, Modulos)
        End With

        ' Each of the four looked-up subjects gates the rest. If a lookup gave 0, the method
        ' leaves here and drops every entry built so far, and no course is created. Because the
        ' existence check still finds nothing, a later run will try again.
        If pkDisciplinaCienciasVidaTerra = 0 Then Exit Sub
        ' Concatenating the Integer with the String puts the key first. For a key of 700 this
        ' gives "700#16#0##14", matching the dictionary key added next.
        Disciplinas.Add(pkDisciplinaCienciasVidaTerra & "#16#0##14") ''Ciências da Vida e da Terra
        ' Stores an empty list so the key exists in the dictionary with no modules attached.
        ModulosPorDisciplina.Add(pkDisciplinaCienciasVidaTerra, New List(Of Integer))

        If pkDisciplinaComunicacaoExpressaoLinguaPortuguesa = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaComunicacaoExpressaoLinguaPortuguesa & "#17#0##14") ''Comunicação e Expressão em Língua Portuguesa
        ModulosPorDisciplina.Add(pkDisciplinaComunicacaoExpressaoLinguaPortuguesa, New List(Of Integer))

        If pkDisciplinaAreaVocacional = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaAreaVocacional & "#18#0##14") ''Área Vocacional
        ModulosPorDisciplina.Add(pkDisciplinaAreaVocacional, New List(Of Integer))

        ' Follows the same pattern as the three before it. Entries 16 to 19 all end in 14 and
        ' carry an empty module list.
        If pkDisciplinaPraticaSimuladaSimulativa = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaPraticaSimuladaSimulativa & "#19#0##14") ''Prática Simulada ou Simulativa
        ModulosPorDisciplina.Add(pkDisciplinaPraticaSimuladaSimulativa, New List(Of Integer))

        ' The three IDs looked up near the top, from internal codes 4871, 4872 and 4873, become
        ' the module list of this last entry, number 20.
        Disciplinas.Add("323#20#600##14")
        With ModulosPorDisciplina
            Modulos = New List(Of Integer)

            Modulos.Add(pkDisciplinaNarrativa)
            Modulos.Add(pkDisciplinaTecnicaAudiovisual)
            Modulos.Add(pkDisciplinaFotografia)

            .Add(323, Modulos)
        End With


        ' Receives the full entry list and the module map together, with the 1 and the text label
        ' passed as literals. Its return value is taken as the key of the new course.
        pkCursoNovo = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCursoNovo, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        ' With ChildRun's arguments this sets AreaFormacaoUFCD to '213', CodigoReferenciaUFCD to
        ' '213370', CursoOficial to 1 and CodigoInternoCurso to 90104, on the row whose PK_Curso
        ' is the key just returned. The two UFCD values are written as quoted text and the
        ' internal code as a bare number.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCursoNovo & ")"
        ' Sent over the same provider connection string as the existence check, with an empty
        ' parameter set.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

End Class
