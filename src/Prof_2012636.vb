''' <summary>
''' Database update step that adds one fixed course definition, with its ordered disciplines and
''' their module lists, unless a matching course row already exists. Run forwards the school key to
''' the inherited MotherRun. ChildRun ignores that key and calls the course builder with a fixed
''' provider name and three codes. The builder resolves discipline and module IDs through the
''' Actualizacoes_Funcoes helpers and checks C_Curso for a matching course. It then fills a list of
''' '#'-separated discipline strings and a dictionary from discipline key to module IDs, and passes
''' both to Actualizacoes_Funcoes.CriaNovoCurso. Last, a direct UPDATE writes the UFCD codes and the
''' internal code onto the new row.
''' </summary>
Friend Class Prof_2012636
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log text handed to CriaNovoCurso as its last argument; it carries the same version text that
    ''' Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.636"
    ''' <summary>
    ''' Returns the same version string that appears at the end of _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.636"
    End Function

    ''' <summary>
    ''' Returns a constant timestamp on every call, so it never reflects when the update actually
    ''' ran.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 9, 19, 16, 25, 0)
        End Get
    End Property

    ''' <summary>
    ''' Only forwards pkEscola to the inherited MotherRun; nothing in this class reads the school
    ''' key.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used here, so the course is created the same way whatever school key
    ''' arrives.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Arguments in order: provider name for every lookup and query, internal course code 90138
        ' and area 521, both used only in the final UPDATE, and reference 521054, which also goes
        ' to CriaNovoCurso.
        CriaNovoCursoTecnicoDesenhoConstrucoesMecan("SubSonicProvider", 90138, 521, 521054)
    End Sub

    ''' <summary>
    ''' Builds the course in strict order: lookups, existence check, discipline list,
    ''' extra-discipline checks, creation, then UPDATE. Any early Exit Sub leaves the database
    ''' untouched, because nothing is written before CriaNovoCurso.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoConstrucoesMecan(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Each entry is five '#'-separated fields. The first field is the discipline key that must
        ' also appear as a key in ModulosPorDisciplina, and the second counts up from entry to
        ' entry.
        Dim Disciplinas As New List(Of String)
        Dim Modulos As New List(Of Integer)
        ' Dictionary.Add throws ArgumentException on a repeated key, so every discipline key must
        ' differ from all the others, including the four looked-up extra PKs.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' The name, starting year, duration, system and level are used both by the existence query
        ' and by CriaNovoCurso. Because of this, the check looks for exactly the row this method
        ' would create.
        Dim NomeCurso As String = "Técnico de Desenho de Construções Mecânicas (A Partir De 2022/2023)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        ' All four extra lookups and the three module lookups run before the existence check, so
        ' they execute even when the course already exists. A 0 result here stops the method
        ' further down.
        Dim PKDisciplinaExtra1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaExtra2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaExtra3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaExtra4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' These three IDs are resolved up front but are used only for discipline 323 at the very
        ' end.
        Dim IDModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim IDModulo2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim IDModulo3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)
        Dim Query As String = ""

        ' The course name is embedded as a quoted literal and the numbers via CStr, so the text
        ' must match the stored Nome column exactly.
        Query = "SELECT PK_Curso "
        Query &= "FROM C_Curso "
        ' All five columns must match. A course with the same name but a different duration or
        ' level does not block creation.
        Query = Query & "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & CStr(AnoInicial) & ") AND (Duracao = " & CStr(Duracao) & ") AND (FK_SistemaEnsino = " & CStr(SistemaEnsino) & ") AND (FK_NivelEnsino = " & CStr(NivelEnsino) & ") "
        ' GROUP BY folds duplicate rows into one per key; only whether any row comes back matters
        ' below.
        Query &= "GROUP BY PK_Curso"
        ' Runs the SELECT on the provider's default connection with no parameters and returns the
        ' rows as a DataTable.
        Dim Tabela As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, GalmelioMais.Core.SQL.EmptyParam)
        ' Any matching row ends the method, so running the update again on the same database is a
        ' no-op.
        If Tabela.Rows.Count <> 0 Then Exit Sub

        ' First entry; this one and some later ones leave the fourth field empty, while others put
        ' 21 there.
        Disciplinas.Add("578#1#320##13")
        Dim PKCurso As Integer
        With Modulos
            ' Module IDs for this discipline are looked up by internal code. Some later
            ' disciplines use literal IDs instead, and some mix both kinds.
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
        ' The key 578 matches the first field of the string just added.
        ModulosPorDisciplina.Add(578, Modulos)

        Disciplinas.Add("399#2#220#21#13")
        ' A fresh list is required for each discipline, because the dictionary stores the list
        ' reference. Reusing the old list would give every discipline the same growing set of
        ' modules.
        Modulos = New List(Of Integer)
        With Modulos
            ' Literal numbers are added as module IDs directly, without going through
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
        ModulosPorDisciplina.Add(399, Modulos)

        Disciplinas.Add("331#3#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            ' This discipline continues its literal IDs 98 to 106 with IDs looked up by internal
            ' code, in that order.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        ModulosPorDisciplina.Add(331, Modulos)

        Disciplinas.Add("274#4#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(274, Modulos)

        Disciplinas.Add("17#5#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(17, Modulos)

        Disciplinas.Add("401#6#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, Modulos)

        Disciplinas.Add("333#7#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(333, Modulos)

        Disciplinas.Add("275#8#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, Modulos)

        Disciplinas.Add("20#9#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(20, Modulos)

        Disciplinas.Add("63#10#220##13")
        Modulos = New List(Of Integer)
        With Modulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, Modulos)

        Disciplinas.Add("241#11#140##13")
        Modulos = New List(Of Integer)
        With Modulos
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
            ' Entries keep their Add order, so 125 comes after 128 in this list.
            .Add(125)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        ModulosPorDisciplina.Add(241, Modulos)

        Disciplinas.Add("810#12#100##13")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(810, Modulos)

        Disciplinas.Add("316#13#200##6")
        Modulos = New List(Of Integer)
        With Modulos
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
        ModulosPorDisciplina.Add(316, Modulos)

        Disciplinas.Add("461#14#300##6")
        Modulos = New List(Of Integer)
        With Modulos
            ' Literal IDs 20 to 35 come first, followed by looked-up codes 6955 onward.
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6955))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6956))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6957))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6958))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6959))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6960))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6961))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6962))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6963))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6964))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6965))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6967))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6968))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6969))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6970))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6971))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6972))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6973))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6974))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6975))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6976))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6977))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6978))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6979))
        End With
        ModulosPorDisciplina.Add(461, Modulos)

        ' If any extra discipline lookup returned 0, the method exits before CriaNovoCurso and no
        ' course is created. The entries already added to the local lists are simply discarded.
        If PKDisciplinaExtra1 = 0 Then Exit Sub
        ' Extra disciplines use their looked-up PK as the first field and get an empty module
        ' list. For example, a PK of 42 gives "42#16#0##14".
        Disciplinas.Add(CStr(PKDisciplinaExtra1) & "#16#0##14")
        ModulosPorDisciplina.Add(PKDisciplinaExtra1, New List(Of Integer))

        ' The checks run in order, so a 0 for the second extra stops the method even though the
        ' first extra passed.
        If PKDisciplinaExtra2 = 0 Then Exit Sub
        Disciplinas.Add(CStr(PKDisciplinaExtra2) & "#17#0##14")
        ModulosPorDisciplina.Add(PKDisciplinaExtra2, New List(Of Integer))

        If PKDisciplinaExtra3 = 0 Then Exit Sub
        Disciplinas.Add(CStr(PKDisciplinaExtra3) & "#18#0##14")
        ModulosPorDisciplina.Add(PKDisciplinaExtra3, New List(Of Integer))

        If PKDisciplinaExtra4 = 0 Then Exit Sub
        Disciplinas.Add(CStr(PKDisciplinaExtra4) & "#19#0##14")
        ModulosPorDisciplina.Add(PKDisciplinaExtra4, New List(Of Integer))

        ' The final discipline takes the three modules resolved at the top from codes 4871 to
        ' 4873.
        Disciplinas.Add("323#20#600##14")
        Modulos = New List(Of Integer)
        With Modulos
            .Add(IDModulo1)
            .Add(IDModulo2)
            .Add(IDModulo3)
        End With
        ModulosPorDisciplina.Add(323, Modulos)

        ' Creates the course from the assembled list and dictionary. It returns the new PK_Curso,
        ' which the UPDATE below targets.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        ' The area and reference codes are written as quoted strings, while CodigoInternoCurso is
        ' written as a number. With ChildRun's arguments this sets '521', '521054' and 90138 on
        ' the new row.
        Query = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & CStr(AreaFormacaoUFCD) & "', CodigoReferenciaUFCD = '" & CStr(CodigoReferenciaUFCD) & "', CursoOficial = 1, CodigoInternoCurso = " & CStr(CodigoInternoNovoCurso) & " WHERE (PK_Curso = " & CStr(PKCurso) & ")"
        ' Executes the UPDATE. If PKCurso matches no row, the statement simply changes nothing.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

End Class
