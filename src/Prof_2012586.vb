' Builds a new technical course (starting year 10, duration 3, teaching system 2, level 5) with
' its ordered disciplines and each discipline's module list, unless a course with the same
' attributes already exists. Run passes the school key to the inherited MotherRun. ChildRun calls
' the single private builder with internal course code 90129, UFCD area 862 and reference 862208.
' The builder looks up discipline and module keys through the Actualizacoes_Funcoes helpers and
' passes two matching collections to Actualizacoes_Funcoes.CriaNovoCurso. It then writes the UFCD
' fields and internal code onto the returned course row with a direct SQL update.
Imports SubSonic

Class Prof_2012586
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log tag passed as the last argument to CriaNovoCurso; it is the Version string with a prefix
    ''' added.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.586"

    Public Overrides Function Version() As String
        Return "2012.586"
    End Function

    ''' <summary>
    ''' A constant timestamp exposed through IUpdateBD, not the moment the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 08, 11, 18, 50, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point required by IUpdateBD; it forwards the same school key to the inherited
    ''' MotherRun and does no work itself.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used here: the course is created through the SubSonicProvider connection,
    ''' not per school.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim NomeProvider = "SubSonicProvider"

        ' Arguments in order: internal course code 90129 (stored in CodigoInternoCurso), UFCD area
        ' 862 and UFCD reference 862208, both later written as quoted text.
        CriaNovoCursoTecnicoSegurancaTrabalho(NomeProvider, 90129, 862, 862208)

    End Sub

    ''' <summary>
    ''' Returns early when a matching course exists, so it can run more than once. Each string added
    ''' to listaDisciplinas has a key in listaAssociacaoDisciplinas equal to the string's first '#'
    ''' field, and that key's list holds the discipline's module IDs.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSegurancaTrabalho(NomeProvider As String,
                                                      CodigoInternoNovoCurso As Integer,
                                                      AreaFormacaoUFCD As Integer,
                                                      CodigoReferenciaUFCD As Integer)

        'Verificação se o curso já existe

        Dim listaDisciplinas As New List(Of String)
        ' Holds the module IDs of the discipline being described; it is replaced with a new list
        ' before each later discipline.
        Dim listaModulos As New List(Of Integer)
        ' Maps a discipline key to its module list. Dictionary.Add throws on a repeated key, so
        ' every key, including the four looked up below, must differ from all the others.
        Dim listaAssociacaoDisciplinas As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        Dim NomeCurso = "Técnico de Segurança no Trabalho (A Partir De 2019/2020)"
        Dim AnoInicial = 10
        Dim Duracao = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        ' Finds a discipline by a negative ME code; a result of 0 is treated below as not found
        ' and stops the course from being created.
        Dim codPTDAC = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)

        Dim codPSH = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)

        Dim codTEC = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)

        Dim codPSH12 = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' Module IDs resolved from internal codes at the start, but used only by the final
        ' internship discipline.
        Dim AEP As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim AEE As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim FCT As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)
        Dim sql = ""

        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        ' Matches on the same five values later passed to CriaNovoCurso, so a course created by an
        ' earlier run is found again.
        sql += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        sql += "GROUP BY PK_Curso"

        ' The query runs on the provider's default connection string, the same connection the
        ' final update uses.
        Dim dtCursoExistente = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
        ' Any row means the course is already there, so nothing is built or written.
        If dtCursoExistente.Rows.Count <> 0 Then
            Return
        End If

        'CRIA UM NOVO CURSO
        listaDisciplinas.Add("578#1#320##13")
        ' EFP.2 66h
        With listaModulos
            ' These module IDs are resolved from internal codes. Some later lists instead add
            ' module IDs as literal numbers with no lookup.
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
        ' Key 578 repeats the first field of the string added above. The second field is the
        ' discipline's position, running from 1 to 19 in the order the strings are added.
        listaAssociacaoDisciplinas.Add(578, listaModulos)
        ' EFPR 660h
        listaDisciplinas.Add("399#2#220#21#13")
        ' A fresh list is needed here: reusing the previous instance would make every dictionary
        ' entry share, and keep adding to, one module list.
        listaModulos = New List(Of Integer)
        With listaModulos
            ' Literal module IDs are stored exactly as written, not translated through
            ' DaIDModuloPeloCodigoInterno.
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
        listaAssociacaoDisciplinas.Add(399, listaModulos)
        ' EFP.3. 620h 
        listaDisciplinas.Add("331#3#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            ' This discipline mixes literal IDs 98 to 106 with IDs looked up from internal codes
            ' 6411 to 6417.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))

        End With
        listaAssociacaoDisciplinas.Add(331, listaModulos)
        'EFP.4 660h
        listaDisciplinas.Add("274#4#220#21#13")

        listaModulos = New List(Of Integer)
        With listaModulos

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
        listaAssociacaoDisciplinas.Add(274, listaModulos)

        ' DTD.1  120h
        listaDisciplinas.Add("17#5#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))
        End With
        listaAssociacaoDisciplinas.Add(17, listaModulos)

        'DTD.2. 400h 
        listaDisciplinas.Add("401#6#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        listaAssociacaoDisciplinas.Add(401, listaModulos)

        'DTD -3. 500h 
        listaDisciplinas.Add("333#7#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos

            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423))

        End With
        listaAssociacaoDisciplinas.Add(333, listaModulos)

        ' TST.1  230h
        listaDisciplinas.Add("275#8#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        listaAssociacaoDisciplinas.Add(275, listaModulos)

        '  TST.2 600h
        listaDisciplinas.Add("20#9#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403))
        End With
        listaAssociacaoDisciplinas.Add(20, listaModulos)

        ' PSH.1  100h
        listaDisciplinas.Add("63#10#220##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        listaAssociacaoDisciplinas.Add(63, listaModulos)

        'SEA 1300h
        listaDisciplinas.Add("241#11#140##13")
        listaModulos = New List(Of Integer)
        With listaModulos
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
            ' The literals skip from 124 to 126; 125 is added after 128, so list order is not
            ' numeric order here.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)  'FCT 300h = 100 presencial, 200 contexto trabalho 
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        listaAssociacaoDisciplinas.Add(241, listaModulos)

        'TEC 
        listaDisciplinas.Add("810#12#100##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
        End With
        listaAssociacaoDisciplinas.Add(810, listaModulos)

        ' PSH.2  200h
        listaDisciplinas.Add("316#13#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6410))
        End With
        listaAssociacaoDisciplinas.Add(316, listaModulos)

        ' EST 300h
        listaDisciplinas.Add("461#14#300##6")
        listaModulos = New List(Of Integer)
        With listaModulos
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
        listaAssociacaoDisciplinas.Add(461, listaModulos)

        ' The four looked-up disciplines are added in order, and each one is added only if it and
        ' all earlier ones were found. The first 0 returns before CriaNovoCurso, so nothing built
        ' above is saved. Example: codPTDAC = 57 and codPSH = 0 adds "57#15#0##14" and then
        ' returns.
        If codPTDAC = 0 Then
            Return
        Else
            ' The looked-up key becomes the first field, with positions 15 to 18. These
            ' disciplines get an empty module list rather than no dictionary entry.
            listaDisciplinas.Add(codPTDAC & "#15#0##14")
            listaAssociacaoDisciplinas.Add(codPTDAC, New List(Of Integer))

            If codPSH = 0 Then Return
            listaDisciplinas.Add(codPSH & "#16#0##14")
            listaAssociacaoDisciplinas.Add(codPSH, New List(Of Integer))

            If codTEC = 0 Then Return
            listaDisciplinas.Add(codTEC & "#17#0##14")
            listaAssociacaoDisciplinas.Add(codTEC, New List(Of Integer))

            If codPSH12 = 0 Then Return
            listaDisciplinas.Add(codPSH12 & "#18#0##14")
            listaAssociacaoDisciplinas.Add(codPSH12, New List(Of Integer))

            ' Estágio Profissional
            listaDisciplinas.Add("323#19#600##14")
            ' The internship discipline's modules are the three IDs resolved before the existence
            ' check, kept in the order AEP, AEE, FCT.
            listaModulos = New List(Of Integer)
            With listaModulos
                .Add(AEP)
                .Add(AEE)
                .Add(FCT)
            End With
            ' After this point there are 19 disciplines. They go to CriaNovoCurso with the course
            ' values, the UFCD reference and the log tag. Its return value is the new course key,
            ' and the update below uses it.
            listaAssociacaoDisciplinas.Add(323, listaModulos)
        End If

        'Cria o Novo Curso
        Dim idNovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso,
                                                                         AnoInicial, Duracao, SistemaEnsino,
                                                                         NivelEnsino, listaDisciplinas, listaAssociacaoDisciplinas, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        'Atualiza os campos adicionais
        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" &
              CodigoReferenciaUFCD & "', CursoOficial = 1, " &
              "CodigoInternoCurso = " & CodigoInternoNovoCurso &
              " WHERE (PK_Curso = " & idNovoCurso & ")"


        ' Writes the UFCD fields as quoted text, marks the course official and stores the internal
        ' code. With ChildRun's arguments and a new key of 4100, the statement ends:
        ' AreaFormacaoUFCD = '862', CodigoReferenciaUFCD = '862208', CursoOficial = 1,
        ' CodigoInternoCurso = 90129 WHERE (PK_Curso = 4100).
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

End Class
