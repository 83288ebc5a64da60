Imports GalmelioMais.Core
Imports GalmelioUpdater.API
Imports SubSonic

''' <summary>
''' Update step that creates the official graphic arts technician course only when no matching
''' course exists yet.
''' </summary>
Class Prof_2012628
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' This repeats the string returned by Version(), so both must change together.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao " & "2012.628"

    ''' <summary>
    ''' Overrides the version member of AtualizacaoHelper. The same digits are joined by hand into
    ''' _LogVersao, and _LogVersao is what CriaNovoCurso receives as its last argument, so editing
    ''' only one of them leaves this step reporting two different versions.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.628"
    End Function

    ''' <summary>
    ''' The value is rebuilt on every read. Assigning to the property's own name inside Get sets the
    ''' value that Visual Basic returns when the Get block ends.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2023, 7, 31, 11, 35, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point required by IUpdateBD. It forwards the school key unchanged to MotherRun,
    ''' inherited from AtualizacaoHelper; the actual work of this step is in the ChildRun override
    ''' below.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' This provider name is used both for the discipline lookups and for the connection string
        ' of every query in this step.
        Const NomeProvider = "SubSonicProvider"

        ' The three codes are not used by CriaNovoCurso. With these values the final UPDATE writes
        ' AreaFormacaoUFCD = '213', CodigoReferenciaUFCD = '213371' and CodigoInternoCurso =
        ' 90134; 213371 is also passed to CriaNovoCurso.
        CriaNovoCursoTecnicoArtesGraficas(NomeProvider, 90134, 213, 213371)
    End Sub

    ''' <summary>
    ''' Builds the discipline entries and the module map in memory, then creates the course in one
    ''' call. Nothing is written to the database before CriaNovoCurso.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoArtesGraficas(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' Collects one '#'-separated entry per discipline in sequence order; it is handed to
        ' CriaNovoCurso exactly as built, together with the module map.
        Dim _ListaDisciplinas As New List(Of String)
        ' Scratch list refilled for each discipline. Only the first block uses the instance
        ' created here; every later block assigns a new list before adding.
        Dim _ListaModulos As New List(Of Integer)
        ' Maps each discipline key (the first field of an entry) to its module IDs. Both this map
        ' and the entry list end up with one item per discipline.
        Dim _ListaModulosDisciplinas As New Dictionary(Of Integer, List(Of Integer))

        Dim _TUR_Diurno As Integer = 0

        ' The name, start year, duration, system and level serve both as the existence key below
        ' and as the values of the new course. Changing any of them makes a later run find no
        ' match and create a second course.
        Dim _NomeCurso As String = "Técnico de Artes Gráficas (A Partir De 2022/2023)"
        ' These values are compared in the lookup below with AnoInicial, Duracao, FK_SistemaEnsino
        ' and FK_NivelEnsino respectively, so _Sistema and _Nivel are foreign-key values rather
        ' than counts.
        Dim _Ano As Integer = 10
        Dim _Duracao As Integer = 3
        Dim _Sistema As Integer = 2
        Dim _Nivel As Integer = 5

        ' The four lookups run before the existence check, so they cost a query each even when the
        ' course already exists. Their results are tested for 0 only much later, each just before
        ' its own entry is added.
        Dim _PK_Literacia_Financeira As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim _PK_TIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim _PK_Educacao_Risco As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim _PK_Cidadania_desenv As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module IDs are resolved once here and used only in the last block, sequence
        ' 20, in the same order they are looked up.
        Dim _PK_Mod_Cidad_Emp As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim _PK_Seg_Saude_Trab As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim _PK_Desen_Personal As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim _sSQL As String = ""
        ' The match is exact on all five columns. A course with the same name but a different
        ' start year, duration, system or level does not count as existing, and this step would
        ' create another one. The name is placed inside single quotes, while the four numbers are
        ' inserted without quotes.
        _sSQL = "SELECT PK_Curso " &
                "FROM C_Curso " &
                "WHERE (Nome = '" & _NomeCurso & "') AND (AnoInicial = " & _Ano & ") AND (Duracao = " & _Duracao & ") AND (FK_SistemaEnsino = " & _Sistema & ") AND (FK_NivelEnsino = " & _Nivel & ") " &
                "GROUP BY PK_Curso"

        ' The connection string comes from the SubSonic DataService instance for the provider
        ' named in ChildRun. _Tabela is read only for its row count.
        Dim _Tabela As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, _sSQL)
        ' Any matching row stops the step before any list is built.
        If _Tabela.Rows.Count <> 0 Then
            ' Because every list below is filled after this point, none of the many module lookups
            ' runs when the course already exists.
            Exit Sub
        End If

        ' Each entry is a '#'-separated string. Its first field is the discipline key also used in
        ' _ListaModulosDisciplinas in the same block. Its second field is the sequence number,
        ' running 1 to 20 in the order entries are added. Some entries leave the fourth field
        ' empty.
        _ListaDisciplinas.Add("578#1#320##13")
        ' The first block fills the list created at declaration. Codes 6086 to 6094 are resolved
        ' one call each, and the list keeps the order in which they are added.
        With _ListaModulos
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
        ' Keyed by discipline. Dictionary.Add throws on a repeated key, so each discipline may
        ' appear only once.
        _ListaModulosDisciplinas.Add(578, _ListaModulos)

        ' Split on '#', this gives the five fields "399", "2", "220", "21" and "13". Unlike the
        ' entry for 578, the fourth field holds a value.
        _ListaDisciplinas.Add("399#2#220#21#13")
        ' A fresh list is required because the dictionary stores a reference, not a copy. Reusing
        ' the list already stored under 578 would append these modules to 578 as well, and both
        ' keys would share one list.
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            ' These values are added as they stand. Most other blocks resolve an internal code
            ' through DaIDModuloPeloCodigoInterno instead.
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
        ' The key must equal the first field of the entry added just above, here 399. Otherwise
        ' CriaNovoCurso receives a module list under a key that no entry names.
        _ListaModulosDisciplinas.Add(399, _ListaModulos)

        ' The nine literal IDs 98 to 106 continue straight on from the 89 to 97 of discipline 399.
        ' Seven resolved codes, 6411 to 6417, follow them, so this list mixes both kinds with the
        ' literals first.
        _ListaDisciplinas.Add("331#3#220#21#13")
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        _ListaModulosDisciplinas.Add(331, _ListaModulos)

        ' All nine modules, codes 5010 to 5018, are resolved through DaIDModuloPeloCodigoInterno.
        _ListaDisciplinas.Add("274#4#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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
        _ListaModulosDisciplinas.Add(274, _ListaModulos)

        ' Eleven modules: codes 5001 to 5009 followed by 6396 and 6397, kept in that order.
        _ListaDisciplinas.Add("17#5#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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
        _ListaModulosDisciplinas.Add(17, _ListaModulos)

        ' Six modules, codes 4325 to 4330.
        _ListaDisciplinas.Add("401#6#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        _ListaModulosDisciplinas.Add(401, _ListaModulos)

        ' Twelve modules: 4331 to 4336, then 6418 to 6423.
        _ListaDisciplinas.Add("333#7#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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
        _ListaModulosDisciplinas.Add(333, _ListaModulos)

        ' Six modules, codes 4343 to 4348.
        _ListaDisciplinas.Add("275#8#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        _ListaModulosDisciplinas.Add(275, _ListaModulos)

        ' Twelve modules: 4337 to 4342, then 6398 to 6403. The key 20 sits among the dictionary
        ' keys, so it cannot clash with the module value 20 added under 461 further down.
        _ListaDisciplinas.Add("20#9#220#21#13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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
        _ListaModulosDisciplinas.Add(20, _ListaModulos)

        ' Like the entry for 578, the fourth field is empty: the string splits into "63", "10",
        ' "220", "" and "13". The six literal IDs 107 to 112 continue after the 106 used by 331.
        _ListaDisciplinas.Add("63#10#220##13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        _ListaModulosDisciplinas.Add(63, _ListaModulos)

        ' The third field drops to 140. The literal IDs are added in the order written, not in
        ' numeric order, and four resolved codes, 6405 to 6408, come after them.
        _ListaDisciplinas.Add("241#11#140##13")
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
            .Add(126)
            .Add(127)
            .Add(128)
            ' 125 is added after 128, and List keeps insertion order, so 125 is the last literal
            ' in this list.
            .Add(125)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        _ListaModulosDisciplinas.Add(241, _ListaModulos)

        ' Fourteen modules: 2929 to 2934, then 6437 to 6444.
        _ListaDisciplinas.Add("810#12#100##13")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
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
        _ListaModulosDisciplinas.Add(810, _ListaModulos)

        ' From this entry through sequence 15, the last field is 6 instead of the 13 used for
        ' sequences 1 to 12.
        _ListaDisciplinas.Add("316#13#200##6")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            ' Twenty-eight modules: 2904 to 2906, then 4875 to 4898, then 6410.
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
        _ListaModulosDisciplinas.Add(316, _ListaModulos)

        ' The ten codes do not form one range: 5019, 5142, 5143, 1939, 5144 to 5147, 1944 and
        ' 5148. The list keeps exactly this order.
        _ListaDisciplinas.Add("376#14#200##6")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        End With
        _ListaModulosDisciplinas.Add(376, _ListaModulos)

        ' Sixteen literal IDs, 20 to 35, with no lookups.
        _ListaDisciplinas.Add("461#15#100##6")
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            ' These are module values inside a list, not dictionary keys, so they never collide
            ' with discipline keys 17 or 20 in Dictionary.Add.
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
        _ListaModulosDisciplinas.Add(461, _ListaModulos)

        ' If any of these four discipline lookups returns 0, the step ends before CriaNovoCurso.
        ' The database stays untouched, so the existence check finds no course and a later run
        ' tries again.
        If _PK_Literacia_Financeira = 0 Then
            ' Leaving here drops the fifteen entries already built in memory. Nothing is kept
            ' between runs, so a later run rebuilds them from the start.
            Exit Sub
        End If

        'PK_Literacia_Financeira
        _ListaDisciplinas.Add(_PK_Literacia_Financeira & "#16#0##14")
        ' These four disciplines are registered with an empty module list.
        _ListaModulosDisciplinas.Add(_PK_Literacia_Financeira, New List(Of Integer))

        ' The checks alternate with the adds instead of running all together. If only _PK_TIC were
        ' 0, the Literacia entry added just above would be discarded along with everything else,
        ' because nothing is written before CriaNovoCurso.
        If _PK_TIC = 0 Then
            Exit Sub
        End If

        'PK_TIC
        _ListaDisciplinas.Add(_PK_TIC & "#17#0##14")
        ' If two of the four lookups returned the same key, or a key already used by sequences 1
        ' to 15 such as 578, Dictionary.Add would throw here before anything reaches the database.
        _ListaModulosDisciplinas.Add(_PK_TIC, New List(Of Integer))

        ' Same rule as the two checks above: a 0 here means no course is created and no partial
        ' data is written.
        If _PK_Educacao_Risco = 0 Then
            Exit Sub
        End If

        'PK_Educacao_Risco
        _ListaDisciplinas.Add(_PK_Educacao_Risco & "#18#0##14")
        ' Registered with an empty module list, like the other three looked-up disciplines.
        _ListaModulosDisciplinas.Add(_PK_Educacao_Risco, New List(Of Integer))

        ' The last of the four checks. Once past it, all twenty entries are built without another
        ' early exit.
        If _PK_Cidadania_desenv = 0 Then
            Exit Sub
        End If

        'PK_Cidadania_desenv
        _ListaDisciplinas.Add(_PK_Cidadania_desenv & "#19#0##14")
        ' With a key of, for example, 57, the entry above reads "57#19#0##14". Its third field is
        ' 0 and its last field is 14, which sequences 16 to 20 share.
        _ListaModulosDisciplinas.Add(_PK_Cidadania_desenv, New List(Of Integer))

        ' The last entry, sequence 20, carries the three modules looked up at the start of the
        ' method.
        _ListaDisciplinas.Add("323#20#600##14")
        ' A new list is needed because _ListaModulos still refers to the list stored under 461.
        ' Filling that one would add these three modules to 461 and register the same list under
        ' 323.
        _ListaModulos = New List(Of Integer)
        With _ListaModulos
            .Add(_PK_Mod_Cidad_Emp)
            .Add(_PK_Seg_Saude_Trab)
            .Add(_PK_Desen_Personal)
        End With
        ' After this add, the dictionary and the entry list each hold twenty items, one per
        ' sequence number from 1 to 20.
        _ListaModulosDisciplinas.Add(323, _ListaModulos)

        ' The returned PK identifies the row that the next UPDATE completes.
        Dim _PK_Novo_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, _NomeCurso, _Ano, _Duracao, _Sistema, _Nivel, _ListaDisciplinas, _ListaModulosDisciplinas, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        ' This runs after the course already exists. If it did not complete, a later run would
        ' find the course by name and exit, so these fields would stay unset. AreaFormacaoUFCD and
        ' CodigoReferenciaUFCD are written as quoted text, while CodigoInternoCurso is written as
        ' a number.
        _sSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & _PK_Novo_Curso & ")"
        ' The UPDATE is a separate statement after CriaNovoCurso, and CursoOficial is set only
        ' here. With ChildRun's values and a returned key of, for example, 500, the statement
        ' reads UPDATE C_Curso SET AreaFormacaoUFCD = '213', CodigoReferenciaUFCD = '213371',
        ' CursoOficial = 1, CodigoInternoCurso = 90134 WHERE (PK_Curso = 500).
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, _sSQL)

    End Sub

End Class
