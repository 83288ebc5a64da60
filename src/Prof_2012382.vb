' Adds one official technical course to the database as a versioned update step, reached through
' the IUpdateBD interface and the AtualizacaoHelper base. Run forwards to the inherited MotherRun,
' while ChildRun passes a fixed provider name and codes to CriaNovoCursoTecnicoTransfPolimeros.
' That method first queries C_Curso for a course with the same name, starting year, duration,
' system and level, and stops if one exists, so repeating the step adds nothing. Otherwise it
' builds '#'-separated discipline strings and a map from discipline key to module ids, hands both
' to Actualizacoes_Funcoes.CriaNovoCurso, then writes UFCD codes and an internal code onto the
' returned course row. All state is local to that method.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012382

    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola does not reach the course creation, so the course gets the same values whatever it
    ''' holds. The three integers become the internal course code, the UFCD area and the UFCD
    ''' reference used in the final UPDATE.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoTransfPolimeros("SubSonicProvider", 90083, 543, 543129)
    End Sub

    ''' <summary>
    ''' Builds the whole course in memory before writing anything, so an early return leaves the
    ''' database untouched. The only writes are CriaNovoCurso and the UPDATE that follows it.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoTransfPolimeros(
                 ByVal NomeProvider As String,
                 CodigoInternoNovoCurso As Integer,
                 AreaFormacaoUFCD As Integer,
                 CodigoReferenciaUFCD As Integer
                 )

        ' Each entry's first field is the same integer used as that discipline's key in
        ' ModulosPorDisciplina. The second field runs from 1 to 19 in the order entries are added
        ' below.
        Dim cadeirasNovoCurso As New List(Of String)
        Dim PKModulos_Disc As New List(Of Integer)
        ' Maps each discipline key to its module id list. Dictionary.Add throws on a repeated key,
        ' so every key added below must be distinct, including the four looked up at run time.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim idxCad As Integer = 0
        ' nomeCurso and the four values below feed both the existence query and CriaNovoCurso.
        ' Changing any of them changes the duplicate check too, so a course already created under
        ' the old values would no longer be found and a second one would be made.
        Dim nomeCurso As String = "Técnico de Transformação de Polímeros/Processos de Produção (A Partir De 2015/2016)"

        Dim AnoEstudos As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        ' These negative codes are passed to GetPKDisciplinaPeloCodigoME. The keys it returns are
        ' tested against 0 before the last disciplines are added.
        Const MedVet_Port_PK = -999991
        Const MedVet_Mat_PK = -999992
        Const MedVet_Fis_PK = -999993
        Const MedVet_Qui_PK = -999994

        Dim PK_TP_Port = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, MedVet_Port_PK)
        Dim PK_TP_Mat = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, MedVet_Mat_PK)
        Dim PK_TP_Fis = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, MedVet_Fis_PK)
        Dim PK_TP_Qui = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, MedVet_Qui_PK)

        ' Resolved before the existence check, but only used in the final discipline's module
        ' list.
        Dim pk_modtransuno = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim pk_modtransdois = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim pk_modtransumtres = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'verifica se o curso já existe
        Dim sqlQuery As String = ""
        ' With the values above, the WHERE clause reads (Nome = '<nomeCurso>') AND (AnoInicial =
        ' 10) AND (Duracao = 3) AND (FK_SistemaEnsino = 2) AND (FK_NivelEnsino = 5). GROUP BY
        ' PK_Curso yields one row per matching course.
        sqlQuery = "SELECT PK_Curso " & _
         "FROM C_Curso " & _
         "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & AnoEstudos & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") " & _
         "GROUP BY PK_Curso"

        ' SQL.Q runs on the provider's default connection. Any returned row means the course is
        ' already present, and the method leaves before building or inserting anything.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlQuery, SQL.EmptyParam)
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'PORTUGUES
        cadeirasNovoCurso.Add("578#1#320##13")
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
        End With
        ModulosPorDisciplina.Add(578, PKModulos_Disc)

        'MATEMÁTICA
        cadeirasNovoCurso.Add("399#2#220#21#13")
        ' A new list is needed for each discipline because the dictionary stores the list object
        ' itself. Clearing and reusing the earlier list would empty the entry already stored.
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            ' Literal values are stored directly as module ids, with no lookup. This discipline
            ' uses 89 to 97, and the next one continues with 98 to 106.
            .Add(89)
            .Add(90)
            .Add(91)
            .Add(92)
            .Add(93)
            .Add(94)
            .Add(95)
            .Add(96)
            .Add(97)
        End With
        ModulosPorDisciplina.Add(399, PKModulos_Disc)

        'FÍSICA E QUÍMICA
        cadeirasNovoCurso.Add("331#3#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
        End With
        ModulosPorDisciplina.Add(331, PKModulos_Disc)

        'PROCESSAMENTO DE TERMOPLÁSTICOS
        cadeirasNovoCurso.Add("274#4#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            ' Internal codes 5010 to 5018 belong to this discipline, while 5001 to 5009 go to the
            ' next one.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        End With
        ModulosPorDisciplina.Add(274, PKModulos_Disc)

        'QUIMICA
        cadeirasNovoCurso.Add("17#5#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        End With
        ModulosPorDisciplina.Add(17, PKModulos_Disc)


        ' Disciplines 401, 333, 275 and 20 each take six looked-up modules. Codes 4343 to 4348 go
        ' to 275 and 4337 to 4342 go to 20, so the code ranges do not follow the order of the
        ' disciplines.
        cadeirasNovoCurso.Add("401#6#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, PKModulos_Disc)

        cadeirasNovoCurso.Add("333#7#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosPorDisciplina.Add(333, PKModulos_Disc)

        cadeirasNovoCurso.Add("275#8#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, PKModulos_Disc)

        cadeirasNovoCurso.Add("20#9#220#21#13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosPorDisciplina.Add(20, PKModulos_Disc)

        'INGLES
        cadeirasNovoCurso.Add("63#10#220##13")
        ' Six literal ids, 107 to 112.
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, PKModulos_Disc)


        'ADMINISTRAÇÃO E GESTÃO
        cadeirasNovoCurso.Add("810#11#100##13")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosPorDisciplina.Add(810, PKModulos_Disc)

        'DESENHO
        cadeirasNovoCurso.Add("241#12#140##13")
        ' Sixteen literal ids, 113 to 128. The list keeps insertion order, so 125 sits after 128.
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(113)
            .Add(114)
            .Add(115)
            .Add(116)
            .Add(117)
            .Add(118)
            .Add(119)
            .Add(120)
            .Add(121)
            .Add(122)
            .Add(123)
            .Add(124)
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosPorDisciplina.Add(241, PKModulos_Disc)

        'TECNOLOGIA DO POLIMERO E EQUIPAMENTO
        cadeirasNovoCurso.Add("316#13#200##6")
        ' The largest list, with 27 lookups: codes 2904 to 2906 followed by 4875 to 4898.
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        End With
        ModulosPorDisciplina.Add(316, PKModulos_Disc)

        'FCT
        cadeirasNovoCurso.Add("461#14#300##6")
        ' Sixteen literal ids, 20 through 35, stored without lookup.
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(20)
            .Add(21)
            .Add(22)
            .Add(23)
            .Add(24)
            .Add(25)
            .Add(26)
            .Add(27)
            .Add(28)
            .Add(29)
            .Add(30)
            .Add(31)
            .Add(32)
            .Add(33)
            .Add(34)
            .Add(35)
        End With
        ModulosPorDisciplina.Add(461, PKModulos_Disc)

        'AO PORTUGUES
        If PK_TP_Port = 0 Then Exit Sub
        ' Concatenating the looked-up key makes the string's first field match the dictionary key.
        ' Each of these four disciplines gets an empty module list.
        cadeirasNovoCurso.Add(PK_TP_Port & "#15#0##14")
        PKModulos_Disc = New List(Of Integer)
        ModulosPorDisciplina.Add(PK_TP_Port, PKModulos_Disc)

        'AO MATEMÁTICA
        If PK_TP_Mat = 0 Then Exit Sub
        cadeirasNovoCurso.Add(PK_TP_Mat & "#16#0##14")
        PKModulos_Disc = New List(Of Integer)
        ModulosPorDisciplina.Add(PK_TP_Mat, PKModulos_Disc)

        'AO FISICA
        If PK_TP_Fis = 0 Then Exit Sub
        cadeirasNovoCurso.Add(PK_TP_Fis & "#17#0##14")
        PKModulos_Disc = New List(Of Integer)
        ModulosPorDisciplina.Add(PK_TP_Fis, PKModulos_Disc)

        'AO QUIMICA
        If PK_TP_Qui = 0 Then Exit Sub
        cadeirasNovoCurso.Add(PK_TP_Qui & "#18#0##14")
        PKModulos_Disc = New List(Of Integer)
        ModulosPorDisciplina.Add(PK_TP_Qui, PKModulos_Disc)

        'PRATICA PROFISSIONAL
        cadeirasNovoCurso.Add("323#19#600##14")
        PKModulos_Disc = New List(Of Integer)
        With PKModulos_Disc
            .Add(pk_modtransuno)
            .Add(pk_modtransdois)
            .Add(pk_modtransumtres)
        End With
        ModulosPorDisciplina.Add(323, PKModulos_Disc)

        ' Receives the discipline strings and the module map together. The integer it returns is
        ' used as the course key in the UPDATE below.
        Dim PK_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(
            NomeProvider,
            1,
            nomeCurso, AnoEstudos,
            Duracao,
            SistemaEnsino,
            NivelEnsino,
            cadeirasNovoCurso,
            ModulosPorDisciplina,
            543129,
            "Portaria nº 74-A/2013 de 15 de Agosto",
            "V_2012382"
        )

        'atualizar as UFCDs
        sqlQuery = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PK_Curso & ")"
        ' Runs only after CriaNovoCurso, because it needs PK_Curso. With ChildRun's arguments it
        ' sets AreaFormacaoUFCD to '543', CodigoReferenciaUFCD to '543129', CursoOficial to 1 and
        ' CodigoInternoCurso to 90083. The two UFCD values are written as quoted text, while the
        ' internal code is written as a number.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlQuery, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Fixed version text for this update step. Its digits match the class name and the last
    ''' argument given to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.382"

    End Function

    ''' <summary>
    ''' Reports a fixed creation timestamp through IUpdateBD, independent of when the step runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 7, 25, 16, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any base member named Run, and the Implements clause makes this the method
    ''' IUpdateBD callers reach. It only forwards pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Shadows Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
