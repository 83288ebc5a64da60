' Creates one course in C_Curso, unless one already exists, together with its ordered components
' and the module IDs of each component. Run forwards to MotherRun, inherited from
' AtualizacaoHelper, and ChildRun is the override that carries this update's work. ChildRun calls
' the private builder with a fixed provider name and fixed codes. The builder first runs an
' existence query and returns early on a match. It then fills two parallel structures: a list of
' "#"-delimited component strings, and a dictionary that maps each string's first field to a list
' of module IDs. CriaNovoCurso receives both, and the PK it returns is then used by a closing
' UPDATE, so the steps must run in that order.
Imports SubSonic
Imports GalmelioServices
Imports GalmelioDal
Imports GalmelioMais.Core
Imports BriteRix.Actualizacoes_Funcoes
Imports BriteRix.Actualizacoes_Funcoes2
Imports BriteRix.Actualizacoes_Funcoes3
Imports BriteRix.Actualizacoes_Funcoes4

Class Prof_2012668
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed as the last argument to CriaNovoCurso. It repeats the code returned by Version
    ''' with a text prefix, so both must change together.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.668"

    Public Overrides Function Version() As String
        Return "2012.668"
    End Function

    ''' <summary>
    ''' Always returns the same constant DateTime, built fresh on each read, so every instance
    ''' reports the same value.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2025, 8, 6, 14, 15, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; pkEscola is handed unchanged to the base class's MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used here. The course is built from fixed values: internal course code
    ''' 90142, area 522 and reference code 522213, all read through the "SubSonicProvider" data
    ''' service.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoSistemasEolicos("SubSonicProvider", 90142, 522, 522213)
    End Sub

    ''' <summary>
    ''' Nothing is written until every component and discipline is resolved. The sub exits early if
    ''' the course already exists or if any of the four discipline lookups returns 0.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSistemasEolicos(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' _UFCDList holds one string per component, in the order they are added. _DicComponentes
        ' uses each string's first field as its key. Because Dictionary.Add throws on a repeated
        ' key, every component key, including the discipline PKs added later, must be distinct.
        Dim _UFCDList As New List(Of String)
        Dim _ListaModulos As New List(Of Integer)
        Dim _DicComponentes As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0
        Dim strSQL As String = ""

        ' These five values are used both in the existence query and in the CriaNovoCurso call.
        ' Editing one of them only here changes what counts as "already exists", and a rerun would
        ' then create a second course.
        Dim _NomeCurso As String = "Técnico/a Instalador/a de Sistemas Eólicos (A Partir De 2024/2025)"
        Dim _AnoInicial As Integer = 10
        Dim _Duracao As Integer = 3
        Dim _FK_SistemaEnsino As Integer = 2 'CEFA
        Dim _FK_NivelEnsino As Integer = 5 'Outro nivel de certificação

        ' Four disciplines are resolved by code through Actualizacoes_Funcoes4. A result of 0 is
        ' checked after the main components are built, and it stops the method before anything is
        ' written.
        Dim _FK_Disc_1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim _FK_Disc_2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim _FK_Disc_3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim _FK_Disc_4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module IDs are resolved up front but used only by the final PFM component,
        ' key 323.
        Dim _FK_Mod_Mac_1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim _FK_Mod_Mac_2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim _FK_Mod_Mac_3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        'ja existe?
        strSQL = ""
        strSQL = "SELECT PK_Curso "
        strSQL &= "FROM C_Curso "
        ' The course name goes into the SQL literally inside single quotes, so it must match the
        ' stored Nome exactly. The numeric fields are concatenated without quotes.
        strSQL &= "WHERE (Nome = '" & _NomeCurso & "') AND (AnoInicial = " & _AnoInicial & ") AND (Duracao = " & _Duracao & ") AND (FK_SistemaEnsino = " & _FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & _FK_NivelEnsino & ") "
        ' GROUP BY PK_Curso gives one row per matching course, so any row count above zero means
        ' the course was created on an earlier run.
        strSQL &= "GROUP BY PK_Curso"
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)

        ' Returning here makes a rerun of this update leave an existing course untouched.
        If dt.Rows.Count <> 0 Then
            Return
        End If

        'Comunicacao em Lingua Estrangeira Inglesa
        _UFCDList.Add("578#1#320##13")

        With _ListaModulos
            ' Each entry is resolved from an internal module code by DaIDModuloPeloCodigoInterno,
            ' unlike the literal IDs used by some components further down.
            .Add(DaIDModuloPeloCodigoInterno(6086))
            .Add(DaIDModuloPeloCodigoInterno(6087))
            .Add(DaIDModuloPeloCodigoInterno(6088))
            .Add(DaIDModuloPeloCodigoInterno(6089))
            .Add(DaIDModuloPeloCodigoInterno(6090))
            .Add(DaIDModuloPeloCodigoInterno(6091))
            .Add(DaIDModuloPeloCodigoInterno(6092))
            .Add(DaIDModuloPeloCodigoInterno(6093))
            .Add(DaIDModuloPeloCodigoInterno(6094))
        End With
        ' The key must equal the first field of the string just added, otherwise the component and
        ' its modules will not line up.
        _DicComponentes.Add(578, _ListaModulos)

        'Conceção e cálculo de sistemas eólicos c/ recurso tecnologias CAD-CAE
        _UFCDList.Add("399#2#220#21#13")

        ' A fresh list is needed for each component because the dictionary keeps a reference to
        ' the list it was given. Clearing and reusing the previous list would empty the component
        ' already stored.
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            ' These IDs are added as-is, with no lookup, and end up in the dictionary alongside
            ' the IDs that lookups return.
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
        _DicComponentes.Add(399, _ListaModulos)

        'Implementação de sistemas de energia eólica
        _UFCDList.Add("331#3#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)

            ' This list is mixed: nine literal IDs, then seven IDs resolved from internal codes,
            ' kept in that order.
            .Add(DaIDModuloPeloCodigoInterno(6411))
            .Add(DaIDModuloPeloCodigoInterno(6412))
            .Add(DaIDModuloPeloCodigoInterno(6413))
            .Add(DaIDModuloPeloCodigoInterno(6414))
            .Add(DaIDModuloPeloCodigoInterno(6415))
            .Add(DaIDModuloPeloCodigoInterno(6416))
            .Add(DaIDModuloPeloCodigoInterno(6417))
        End With
        _DicComponentes.Add(331, _ListaModulos)

        'Componente prática em contexto de trabalho (Formação em Contexto de Trabalho)
        _UFCDList.Add("274#4#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(5010))
            .Add(DaIDModuloPeloCodigoInterno(5011))
            .Add(DaIDModuloPeloCodigoInterno(5012))
            .Add(DaIDModuloPeloCodigoInterno(5013))
            .Add(DaIDModuloPeloCodigoInterno(5014))
            .Add(DaIDModuloPeloCodigoInterno(5015))
            .Add(DaIDModuloPeloCodigoInterno(5016))
            .Add(DaIDModuloPeloCodigoInterno(5017))
            .Add(DaIDModuloPeloCodigoInterno(5018))
        End With
        _DicComponentes.Add(274, _ListaModulos)

        'Electrotecnia Aplicada
        _UFCDList.Add("17#5#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(5001))
            .Add(DaIDModuloPeloCodigoInterno(5002))
            .Add(DaIDModuloPeloCodigoInterno(5003))
            .Add(DaIDModuloPeloCodigoInterno(5004))
            .Add(DaIDModuloPeloCodigoInterno(5005))
            .Add(DaIDModuloPeloCodigoInterno(5006))
            .Add(DaIDModuloPeloCodigoInterno(5007))
            .Add(DaIDModuloPeloCodigoInterno(5008))
            .Add(DaIDModuloPeloCodigoInterno(5009))

            .Add(DaIDModuloPeloCodigoInterno(6396))
            .Add(DaIDModuloPeloCodigoInterno(6397))
        End With
        _DicComponentes.Add(17, _ListaModulos)

        'Princípios Básicos de Eletrónica
        _UFCDList.Add("401#6#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        _DicComponentes.Add(401, _ListaModulos)

        'Mecânica – Noções Elementares de Mecânica e Resistência dos Materiais
        _UFCDList.Add("333#7#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))

            .Add(DaIDModuloPeloCodigoInterno(6418))
            .Add(DaIDModuloPeloCodigoInterno(6419))
            .Add(DaIDModuloPeloCodigoInterno(6420))
            .Add(DaIDModuloPeloCodigoInterno(6421))
            .Add(DaIDModuloPeloCodigoInterno(6422))
            .Add(DaIDModuloPeloCodigoInterno(6423))
        End With
        _DicComponentes.Add(333, _ListaModulos)

        'Metrologia Industrial e Instrumentação de Instalações Elétricas
        _UFCDList.Add("275#8#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        _DicComponentes.Add(275, _ListaModulos)

        'Instalações Elétricas
        _UFCDList.Add("20#9#220#21#13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))

            .Add(DaIDModuloPeloCodigoInterno(6398))
            .Add(DaIDModuloPeloCodigoInterno(6399))
            .Add(DaIDModuloPeloCodigoInterno(6400))
            .Add(DaIDModuloPeloCodigoInterno(6401))
            .Add(DaIDModuloPeloCodigoInterno(6402))
            .Add(DaIDModuloPeloCodigoInterno(6403))
        End With
        _DicComponentes.Add(20, _ListaModulos)

        'Segurança Higiene e Saúde no Trabalho
        _UFCDList.Add("63#10#220##13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        _DicComponentes.Add(63, _ListaModulos)

        'Fontes Renováveis Não Convencionais - Produção de Energia
        _UFCDList.Add("241#11#140##13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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

            ' A List keeps insertion order, so 125 is stored after 128 rather than in numeric
            ' sequence.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)

            .Add(DaIDModuloPeloCodigoInterno(6405))
            .Add(DaIDModuloPeloCodigoInterno(6406))
            .Add(DaIDModuloPeloCodigoInterno(6407))
            .Add(DaIDModuloPeloCodigoInterno(6408))
        End With
        _DicComponentes.Add(241, _ListaModulos)

        'Inglês Técnico
        _UFCDList.Add("810#12#100##13")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))

            .Add(DaIDModuloPeloCodigoInterno(6437))
            .Add(DaIDModuloPeloCodigoInterno(6438))
            .Add(DaIDModuloPeloCodigoInterno(6439))
            .Add(DaIDModuloPeloCodigoInterno(6440))
            .Add(DaIDModuloPeloCodigoInterno(6441))
            .Add(DaIDModuloPeloCodigoInterno(6442))
            .Add(DaIDModuloPeloCodigoInterno(6443))
            .Add(DaIDModuloPeloCodigoInterno(6444))
        End With
        _DicComponentes.Add(810, _ListaModulos)

        'Português
        _UFCDList.Add("316#13#200##6")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(2904))
            .Add(DaIDModuloPeloCodigoInterno(2905))
            .Add(DaIDModuloPeloCodigoInterno(2906))
            .Add(DaIDModuloPeloCodigoInterno(4875))
            .Add(DaIDModuloPeloCodigoInterno(4876))
            .Add(DaIDModuloPeloCodigoInterno(4877))
            .Add(DaIDModuloPeloCodigoInterno(4878))
            .Add(DaIDModuloPeloCodigoInterno(4879))
            .Add(DaIDModuloPeloCodigoInterno(4880))
            .Add(DaIDModuloPeloCodigoInterno(4881))
            .Add(DaIDModuloPeloCodigoInterno(4882))
            .Add(DaIDModuloPeloCodigoInterno(4883))
            .Add(DaIDModuloPeloCodigoInterno(4884))
            .Add(DaIDModuloPeloCodigoInterno(4885))
            .Add(DaIDModuloPeloCodigoInterno(4886))
            .Add(DaIDModuloPeloCodigoInterno(4887))
            .Add(DaIDModuloPeloCodigoInterno(4888))
            .Add(DaIDModuloPeloCodigoInterno(4889))
            .Add(DaIDModuloPeloCodigoInterno(4890))
            .Add(DaIDModuloPeloCodigoInterno(4891))
            .Add(DaIDModuloPeloCodigoInterno(4892))
            .Add(DaIDModuloPeloCodigoInterno(4893))
            .Add(DaIDModuloPeloCodigoInterno(4894))
            .Add(DaIDModuloPeloCodigoInterno(4895))
            .Add(DaIDModuloPeloCodigoInterno(4896))
            .Add(DaIDModuloPeloCodigoInterno(4897))
            .Add(DaIDModuloPeloCodigoInterno(4898))
        End With
        _DicComponentes.Add(316, _ListaModulos)

        'FP - Competências Transversais - Sustentabilidade e Eficiência Energética
        _UFCDList.Add("461#14#300##6")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            ' Sixteen literal IDs, 20 to 35, come first. Then the resolved internal codes 6955 to
            ' 6965 and 6967 to 6979, which leave out 6966.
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

            .Add(DaIDModuloPeloCodigoInterno(6955))
            .Add(DaIDModuloPeloCodigoInterno(6956))
            .Add(DaIDModuloPeloCodigoInterno(6957))
            .Add(DaIDModuloPeloCodigoInterno(6958))
            .Add(DaIDModuloPeloCodigoInterno(6959))
            .Add(DaIDModuloPeloCodigoInterno(6960))
            .Add(DaIDModuloPeloCodigoInterno(6961))
            .Add(DaIDModuloPeloCodigoInterno(6962))
            .Add(DaIDModuloPeloCodigoInterno(6963))
            .Add(DaIDModuloPeloCodigoInterno(6964))
            .Add(DaIDModuloPeloCodigoInterno(6965))

            .Add(DaIDModuloPeloCodigoInterno(6967))
            .Add(DaIDModuloPeloCodigoInterno(6968))
            .Add(DaIDModuloPeloCodigoInterno(6969))
            .Add(DaIDModuloPeloCodigoInterno(6970))
            .Add(DaIDModuloPeloCodigoInterno(6971))
            .Add(DaIDModuloPeloCodigoInterno(6972))
            .Add(DaIDModuloPeloCodigoInterno(6973))
            .Add(DaIDModuloPeloCodigoInterno(6974))
            .Add(DaIDModuloPeloCodigoInterno(6975))
            .Add(DaIDModuloPeloCodigoInterno(6976))
            .Add(DaIDModuloPeloCodigoInterno(6977))
            .Add(DaIDModuloPeloCodigoInterno(6978))
            .Add(DaIDModuloPeloCodigoInterno(6979))
        End With
        _DicComponentes.Add(461, _ListaModulos)

        ' If a lookup returned 0, Exit Sub also skips every later discipline, the PFM component,
        ' CriaNovoCurso and the UPDATE. No course row exists afterwards, so the next run tries
        ' again from the start.
        If _FK_Disc_1 = 0 Then Exit Sub
        ' The discipline's own PK is the first field and the dictionary key, with an empty module
        ' list. For example, a PK of 42 gives "42#16#0##14".
        _UFCDList.Add(_FK_Disc_1 & "#16#0##14")
        _DicComponentes.Add(_FK_Disc_1, New List(Of Integer))

        If _FK_Disc_2 = 0 Then Exit Sub
        _UFCDList.Add(_FK_Disc_2 & "#17#0##14")
        _DicComponentes.Add(_FK_Disc_2, New List(Of Integer))

        If _FK_Disc_3 = 0 Then Exit Sub
        _UFCDList.Add(_FK_Disc_3 & "#18#0##14")
        _DicComponentes.Add(_FK_Disc_3, New List(Of Integer))

        If _FK_Disc_4 = 0 Then Exit Sub
        _UFCDList.Add(_FK_Disc_4 & "#19#0##14")
        _DicComponentes.Add(_FK_Disc_4, New List(Of Integer))

        'PFM (Formação Modular)
        _UFCDList.Add("323#20#600##14")

        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(_FK_Mod_Mac_1)
            .Add(_FK_Mod_Mac_2)
            .Add(_FK_Mod_Mac_3)
        End With
        _DicComponentes.Add(323, _ListaModulos)

        ' PKCurso now holds the value CriaNovoCurso returns, and the UPDATE below targets
        ' that PK. CodigoReferenciaUFCD is passed here and written again by the UPDATE.
        PKCurso = CriaNovoCurso(NomeProvider, 1, _NomeCurso, _AnoInicial, _Duracao, _FK_SistemaEnsino, _FK_NivelEnsino, _UFCDList, _DicComponentes, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        ' AreaFormacaoUFCD and CodigoReferenciaUFCD are written as quoted strings and
        ' CodigoInternoCurso as a bare number. With ChildRun's values this sets '522', '522213',
        ' CursoOficial 1 and 90142 on the row whose PK CriaNovoCurso returned.
        strSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' SQL.X runs the statement with SQL.EmptyParam, so every value reaches the database only
        ' through the string concatenation above.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)
    End Sub
End Class
