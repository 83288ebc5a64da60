' Creates one new official vocational course in the database, with its ordered disciplines and
' each discipline's modules, and then registers a new training area. Run passes the school key to
' the inherited MotherRun, and ChildRun overrides the helper's hook with two calls in a fixed
' order: course creation, then UpdatesProfissional.AREA_UFCD_525_V2. Course creation first looks
' in C_Curso for a course with the same name, start year, duration, system and level, and returns
' without writing anything if one exists, so repeated runs don't duplicate it. Otherwise it fills
' a list of '#'-separated discipline strings and a dictionary of module lists keyed by discipline,
' hands both to Actualizacoes_Funcoes.CriaNovoCurso, and stamps the returned course row with its
' area, reference and internal codes.
Option Explicit On
Option Strict Off

Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports GalmelioMais.Core


''' <summary>
''' One versioned update step, reached through IUpdateBD; its course data is fixed in code and
''' doesn't depend on the school key.
''' </summary>
Friend Class Prof_2012525
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    ''' <summary>
    ''' Log label passed to both CriaNovoCurso and CriaAreaUFCD_525_V2, so both steps record their
    ''' work under the same version text.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.525"

    ''' <summary>
    ''' Same number as the one inside _LogVersao; the two are separate literals and only match
    ''' because they are written alike.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.525"
    End Function

    ''' <summary>
    ''' A constant timestamp; every read builds the same Date value.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 9, 19, 14, 45, 0)
        End Get
    End Property

    ''' <summary>
    ''' pkEscola is forwarded unchanged; ChildRun receives it but its body never reads it.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The course is created before the area step runs, and the course's internal code 90112, area
    ''' 525 and reference 525365 come from here and end up only in the final UPDATE of the new row.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        'SSL-120
        '---------------------------------------------
        'NOVO CURSO - MECÂNICO DE AERONAVES e de Material de voo (A Partir De 2017/2018)
        '---------------------------------------------
        CriaNovoCursoMecanicoAeronavesMaterialVoo("SubSonicProvider", 90112, 525, 525365)
        '---------------------------------------------
        'NOVA ÁREA DE FORMAÇÃO
        '---------------------------------------------
        UpdatesProfissional.AREA_UFCD_525_V2.CriaAreaUFCD_525_V2("SubSonicProvider", _LogVersao)


    End Sub


    ''' <summary>
    ''' Builds the course definition in memory and writes nothing until CriaNovoCurso; any early
    ''' exit before that point leaves the database untouched, so a later run starts again from the
    ''' existence check.
    ''' </summary>
    Private Sub CriaNovoCursoMecanicoAeronavesMaterialVoo(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' One string per discipline, in the order they are added; the first '#'-separated field is
        ' the key that must also exist in modulosPorDisciplina.
        Dim disciplinasCur As New List(Of String)
        Dim modulosCur As New List(Of Integer)
        ' Maps each discipline key to its module list; every string in disciplinasCur has a
        ' matching entry here, including the four with empty lists.
        Dim modulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))

        '* C_Curso
        Dim nomeCurso As String = "Mecânico de Aeronaves e de Material de Voo (A Partir De 2017/2018)"
        ' These four values appear both in the existence query and in the CriaNovoCurso call; if
        ' they ever differ between the two, the check won't find the created course and a rerun
        ' would create another one.
        Dim anoInicialCur As Integer = 10
        Dim duracaoCur As Integer = 3
        Dim pkSistemaEnsino As Integer = 2
        Dim pkNivelEnsino As Integer = 5

        '* Disciplina 
        Dim PK_DISCIPLINA__UFCD00_0113 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' Each of these four lookups yields 0 when treated as not found further down, and a 0
        ' there aborts course creation without writing anything.
        Dim PK_DISCIPLINA__UFCD2190_0058 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PK_DISCIPLINA__UFCD4423_0654 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PK_DISCIPLINA__UFCD5375_0765 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        '* Modulo
        Dim PK_MODULO_4871 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' Resolved before the existence check and used only for the last discipline, 323.
        Dim PK_MODULO_4872 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PK_MODULO_4873 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        '------------------------------------------
        ' VERIFICAR SE O CURSO JÁ EXISTE
        '-------------------------------------------
        Dim StrSql As String = ""
        ' The WHERE clause matches every identifying field of the course, so a course differing
        ' only in, for example, duration counts as new and gets created.
        StrSql = "SELECT PK_Curso "
        StrSql += "FROM C_Curso "
        StrSql += "WHERE (Nome = '" + nomeCurso + "') AND (AnoInicial = " + CStr(anoInicialCur) + ") AND (Duracao = " + CStr(duracaoCur) + ") AND (FK_SistemaEnsino = " + CStr(pkSistemaEnsino) + ") AND (FK_NivelEnsino = " + CStr(pkNivelEnsino) + ") "
        StrSql += "GROUP BY PK_Curso"
        ' SQL.Q runs the query against the provider's default connection and returns the matching
        ' rows as a DataTable.
        Dim dtCursos As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)
        ' Any row means the course was already created; returning here makes the whole step
        ' repeatable.
        If dtCursos.Rows.Count <> 0 Then Exit Sub

        '----------------------------------------------
        ' DADOS iniciais
        '----------------------------------------------
        disciplinasCur.Add("578#1#320##13")


        '################################################
        ' Definição dos módulos e disciplinas do curso
        '################################################

        Dim PK_CURSO As Integer

        '* 578
        With modulosCur
            ' These module codes are translated to ids one by one, while some later disciplines,
            ' such as 399, list literal values directly; both kinds go into the same dictionary
            ' unchanged.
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

        ' Each entry in disciplinasCur is split by '#'. Its first field must equal the key used here
        ' for the same discipline, for example "578#1#..." pairs with key 578.
        modulosPorDisciplina.Add(578, modulosCur)

        '* 399
        disciplinasCur.Add("399#2#220#21#13")
        ' A fresh list is required for each discipline because the dictionary stores a reference
        ' to the list; reusing the previous one with Clear would also empty the entry already
        ' added for 578.
        modulosCur = New List(Of Integer)
        With modulosCur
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

        ' Dictionary.Add throws ArgumentException on a repeated key, so each discipline key may be
        ' added only once in this method.
        modulosPorDisciplina.Add(399, modulosCur)

        '* 331
        disciplinasCur.Add("331#3#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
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

        ' Entries 399 through 20 share the same tail "220#21#13", differing only in key and the
        ' second field, which runs 1, 2, 3 … through the list.
        modulosPorDisciplina.Add(331, modulosCur)

        '* 274
        disciplinasCur.Add("274#4#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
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
        ' Same pattern as above: nine codes, 5010 to 5018, each translated to an id before being
        ' stored under key 274.
        modulosPorDisciplina.Add(274, modulosCur)

        '* 17
        disciplinasCur.Add("17#5#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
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

        ' Codes 5001 to 5009 go to discipline 17, continuing the ordering field at 5.
        modulosPorDisciplina.Add(17, modulosCur)

        '* 401
        disciplinasCur.Add("401#6#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With

        ' Disciplines 401, 333, 275 and 20 each take six consecutive codes; the ranges are not in
        ' key order, for instance 275 takes 4343–4348 while 20 takes 4337–4342.
        modulosPorDisciplina.Add(401, modulosCur)

        '* 333
        disciplinasCur.Add("333#7#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With

        modulosPorDisciplina.Add(333, modulosCur)

        '* 275
        disciplinasCur.Add("275#8#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With

        modulosPorDisciplina.Add(275, modulosCur)

        '* 20
        disciplinasCur.Add("20#9#220#21#13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With

        modulosPorDisciplina.Add(20, modulosCur)


        '* 63
        disciplinasCur.Add("63#10#220##13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With

        modulosPorDisciplina.Add(63, modulosCur)

        '* 810
        disciplinasCur.Add("810#11#100##13")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With

        modulosPorDisciplina.Add(810, modulosCur)

        '* 241
        disciplinasCur.Add("241#12#140##13")
        modulosCur = New List(Of Integer)
        With modulosCur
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
            ' The list keeps insertion order, so 125 is stored after 128 rather than in numeric
            ' sequence.
            .Add(125)
        End With

        modulosPorDisciplina.Add(241, modulosCur)


        '* 316
        disciplinasCur.Add("316#13#200##6")
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            ' The codes jump from 2906 to 4875 here; all 28 codes are translated and stored under
            ' 316 in the order written.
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

        modulosPorDisciplina.Add(316, modulosCur)

        '* 461
        disciplinasCur.Add("461#14#300##6")
        modulosCur = New List(Of Integer)
        With modulosCur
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

        modulosPorDisciplina.Add(461, modulosCur)

        ' A missing discipline stops the method here, after everything has been built in memory
        ' but before anything is written.
        If PK_DISCIPLINA__UFCD00_0113 = 0 Then Exit Sub
        ' The looked-up key is concatenated as the first field so it matches the dictionary key
        ' below; for a key of 1234 the string would be "1234#16#0##14".
        disciplinasCur.Add(PK_DISCIPLINA__UFCD00_0113 & "#16#0##14")
        ' An empty module list still gives this discipline its required dictionary entry; two
        ' lookups returning the same key would make this Add throw.
        modulosPorDisciplina.Add(PK_DISCIPLINA__UFCD00_0113, New List(Of Integer))

        If PK_DISCIPLINA__UFCD2190_0058 = 0 Then Exit Sub
        disciplinasCur.Add(PK_DISCIPLINA__UFCD2190_0058 & "#17#0##14")
        modulosPorDisciplina.Add(PK_DISCIPLINA__UFCD2190_0058, New List(Of Integer))

        If PK_DISCIPLINA__UFCD4423_0654 = 0 Then Exit Sub
        disciplinasCur.Add(PK_DISCIPLINA__UFCD4423_0654 & "#18#0##14")
        modulosPorDisciplina.Add(PK_DISCIPLINA__UFCD4423_0654, New List(Of Integer))

        If PK_DISCIPLINA__UFCD5375_0765 = 0 Then Exit Sub
        disciplinasCur.Add(PK_DISCIPLINA__UFCD5375_0765 & "#19#0##14")
        modulosPorDisciplina.Add(PK_DISCIPLINA__UFCD5375_0765, New List(Of Integer))

        '**************************** Outros Modulos ***************************************************
        disciplinasCur.Add("323#20#600##14")
        ' Discipline 323 is placed last, with ordering field 20 and the three module ids resolved
        ' at the start of the method.
        modulosCur = New List(Of Integer)
        With modulosCur
            .Add(PK_MODULO_4871)
            .Add(PK_MODULO_4872)
            .Add(PK_MODULO_4873)
        End With
        modulosPorDisciplina.Add(323, modulosCur)
        '----------------------------------------------------------
        ' CRIAR CURSO
        '----------------------------------------------------------
        PK_CURSO = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeCurso, anoInicialCur, duracaoCur, pkSistemaEnsino, pkNivelEnsino, disciplinasCur, modulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        ' Writes the codes passed in from ChildRun onto the row CriaNovoCurso returned: with the
        ' current values, AreaFormacaoUFCD becomes '525' and CodigoReferenciaUFCD '525365', both
        ' quoted as text, while CodigoInternoCurso is written unquoted as 90112.
        StrSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & CStr(AreaFormacaoUFCD) & "', CodigoReferenciaUFCD = '" & CStr(CodigoReferenciaUFCD) & "', CursoOficial = 1, CodigoInternoCurso = " & CStr(CodigoInternoNovoCurso) & " WHERE (PK_Curso = " & CStr(PK_CURSO) & ")"
        ' SQL.X runs the UPDATE on the same default connection used for the existence check.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

    End Sub

End Class
