' Runs one database update step that adds two three-year courses to the course table if they are
' missing, and then loads a training-area file. Run hands control to the inherited MotherRun, and
' ChildRun is the override that holds this step's own work. ChildRun calls two builder methods in
' turn and then the area loader. Each builder first searches for its course by its defining fields
' and writes nothing if a match exists. Otherwise it builds a list of discipline descriptors and a
' map from each discipline key to its module IDs, creates the course from them, and then stamps
' extra reference columns on the new row.
Imports Updater
Imports SubSonic

Class Prof_2012550
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label shared by every write in this class: both course builders pass it to CriaNovoCurso,
    ''' and ChildRun passes it to CreateAreaUFCD, so all three writes carry the same label.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.550"

    ''' <summary>
    ''' Version string this step reports through the inherited helper.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.550"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp for this step, exposed through IUpdateBD. It is a constant, so it
    ''' returns the same value on every call.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 9, 2, 9, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point required by IUpdateBD. It does no work of its own and passes the school key
    ''' unchanged to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Work specific to this step. The two course builders run first and the area file is loaded
    ''' last. Each builder reads _LogVersao and opens its own connection through the SubSonic
    ''' provider name.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Builds the moulds course. The arguments are the provider name, internal course code
        ' 90124, area 521 and reference code 521338, and all four flow into the final UPDATE on
        ' the new row.
        Call CriaNovoCursoTecnicoProducaoMoldes("SubSonicProvider", 90124, 521, 521338)

        ' Builds the CNC course with the same provider and area 521, but with internal code 90125
        ' and reference code 521052. It runs even when the previous builder returned early.
        Call CriaNovoCursoTecnicoMaquinacaoCNC("SubSonicProvider", 90125, 521, 521052)

        ' Runs on every call, whether or not either course was created, because it sits outside
        ' both builders' existence checks.
        Call UpdatesProfissional.Utils.CreateAreaUFCD("AREA_UFCD_521_V6.csv", _LogVersao)

    End Sub

    ''' <summary>
    ''' Creates the moulds course only when no row in C_Curso has the same name, start year,
    ''' duration, teaching system and level. An early exit in the middle of the build leaves the
    ''' table unchanged, so a later run finds no match and tries again.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProducaoMoldes(ByVal NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Descriptors are hash-separated strings. The first field is the discipline key that also
        ' keys wListaDisciplinasEModulos, and the second field is a running position from 1 to 20.
        Dim wListaDisciplinas As New List(Of String)
        Dim wListaModulos As New List(Of Integer)
        ' Maps each discipline key to its module IDs. Dictionary.Add throws on a repeated key, so
        ' each discipline may appear only once.
        Dim wListaDisciplinasEModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim wCursoOrigem As Integer = 0

        'DADOS DO CURSO
        Dim wNomeCurso As String = "Técnico de Produção e Montagem de Moldes (A Partir De 2015/2016)"
        ' These five values feed both the existence query and CriaNovoCurso. If they drift apart,
        ' the check stops finding the created course and a rerun would create it again.
        Dim wAnoInicial As Integer = 10
        Dim wDuracao As Integer = 3
        Dim wPKSistemaEnsino As Integer = 2
        Dim wPKNivelEnsino As Integer = 5

        'DISCIPLINAS
        Dim DisciplinaLE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim DisciplinaSL As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim DisciplinaTIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim DisciplinaPCE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module IDs are resolved before the existence check, so the lookups run even
        ' when the course already exists. Only the final discipline, 323, uses them.
        Dim LinguagemComercialPortuguesLE As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim LinguagemComercialPortuguesLE_Complemento As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ComunidadeBrasil As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        'verifica se é preciso criar o curso
        Dim sql1 As String = ""
        sql1 = "SELECT PK_Curso "
        sql1 = sql1 & "FROM C_Curso "
        ' Text values go inside quotes and numbers are concatenated bare. Because of this, the
        ' course name must not contain a single quote, or the query breaks.
        sql1 = sql1 & "WHERE (Nome = '" & wNomeCurso & "') AND (AnoInicial = " & wAnoInicial & ") AND (Duracao = " & wDuracao & ") AND (FK_SistemaEnsino = " & wPKSistemaEnsino & ") AND (FK_NivelEnsino = " & wPKNivelEnsino & ") "
        ' GROUP BY PK_Curso returns one row per matching course. The caller only checks whether
        ' there are any rows.
        sql1 = sql1 & "GROUP BY PK_Curso"

        Dim tbl As DataTable
        ' Q runs the query on the provider's default connection and returns a DataTable. No
        ' parameters are bound because every value is already inlined in the text.
        tbl = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql1, GalmelioMais.Core.SQL.EmptyParam)

        ' Zero rows means the course is missing, so it is built. With one or more rows, the method
        ' ends and writes nothing.
        If tbl.Rows.Count = 0 Then

            'Estrutura Curso

            'Include Componente
            wListaDisciplinas.Add("578#1#320##13")
            ' The first module list reuses the instance created at the top of the method. Every
            ' later block assigns a new list first.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
            ' The dictionary keeps a reference to this list rather than a snapshot, so the list
            ' must not be changed after this point.
            wListaDisciplinasEModulos.Add(578, wListaModulos)

            'Organização da Produção
            wListaDisciplinas.Add("399#2#220#21#13")
            ' A fresh list is needed here. Reusing the previous one would make every discipline
            ' share a single module list, and later Adds would change earlier entries.
            wListaModulos = New List(Of Integer)
            ' These modules are given as literal IDs and are not looked up by internal code. They
            ' are stored exactly as written.
            wListaModulos.Add(89)
            wListaModulos.Add(90)
            wListaModulos.Add(91)
            wListaModulos.Add(92)
            wListaModulos.Add(93)
            wListaModulos.Add(94)
            wListaModulos.Add(95)
            wListaModulos.Add(96)
            wListaModulos.Add(97)
            wListaDisciplinasEModulos.Add(399, wListaModulos)

            'Proteção no Trabalho
            wListaDisciplinas.Add("331#3#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(98)
            wListaModulos.Add(99)
            wListaModulos.Add(100)
            wListaModulos.Add(101)
            wListaModulos.Add(102)
            wListaModulos.Add(103)
            wListaModulos.Add(104)
            wListaModulos.Add(105)
            wListaModulos.Add(106)
            wListaDisciplinasEModulos.Add(331, wListaModulos)

            'Geometria e Gráficos Técnicos
            wListaDisciplinas.Add("274#4#220#21#13")
            wListaModulos = New List(Of Integer)
            ' Each internal code is turned into a module ID by DaIDModuloPeloCodigoInterno. This
            ' block maps codes 5010 to 5018 in order.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
            wListaDisciplinasEModulos.Add(274, wListaModulos)

            'Materiais e Ferramentas
            wListaDisciplinas.Add("17#5#220#21#13")
            wListaModulos = New List(Of Integer)
            ' Codes 5001 to 5009 are resolved in the same way. This block sits at position 5 in
            ' the descriptor list.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            wListaDisciplinasEModulos.Add(17, wListaModulos)

            'Maquinação Convencional
            wListaDisciplinas.Add("401#6#220#21#13")
            wListaModulos = New List(Of Integer)
            ' Positions 6 to 9 each resolve six consecutive codes. This one covers 4325 to 4330,
            ' and the next three blocks continue through 4348 in their own groupings.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            wListaDisciplinasEModulos.Add(401, wListaModulos)

            'Máquinas Ferramentas
            wListaDisciplinas.Add("333#7#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            wListaDisciplinasEModulos.Add(333, wListaModulos)

            'Metrologia
            wListaDisciplinas.Add("275#8#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            wListaDisciplinasEModulos.Add(275, wListaModulos)

            'Desenho e Projeto
            wListaDisciplinas.Add("20#9#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            wListaDisciplinasEModulos.Add(20, wListaModulos)

            'Tecnologia dos Materiais
            wListaDisciplinas.Add("63#10#220##13")
            wListaModulos = New List(Of Integer)
            ' Literal IDs again, with the descriptor's fourth field left empty as in the first
            ' descriptor.
            wListaModulos.Add(107)
            wListaModulos.Add(108)
            wListaModulos.Add(109)
            wListaModulos.Add(110)
            wListaModulos.Add(111)
            wListaModulos.Add(112)
            wListaDisciplinasEModulos.Add(63, wListaModulos)

            'Formação Científica
            wListaDisciplinas.Add("810#11#100##13")
            wListaModulos = New List(Of Integer)
            ' Combines two runs of codes, 2929 to 2934 and 6437 to 6444, into one list of fourteen
            ' modules.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
            wListaDisciplinasEModulos.Add(810, wListaModulos)

            'Inglês
            wListaDisciplinas.Add("241#12#140##13")
            wListaModulos = New List(Of Integer)
            ' Sixteen literal IDs, 113 to 128, added in the order written. The order differs at
            ' the end, where 125 comes after 128.
            wListaModulos.Add(113)
            wListaModulos.Add(114)
            wListaModulos.Add(115)
            wListaModulos.Add(116)
            wListaModulos.Add(117)
            wListaModulos.Add(118)
            wListaModulos.Add(119)
            wListaModulos.Add(120)
            wListaModulos.Add(121)
            wListaModulos.Add(122)
            wListaModulos.Add(123)
            wListaModulos.Add(124)
            wListaModulos.Add(126)
            wListaModulos.Add(127)
            wListaModulos.Add(128)
            wListaModulos.Add(125)
            wListaDisciplinasEModulos.Add(241, wListaModulos)

            'Tecnologias de Informação e Comunicação
            wListaDisciplinas.Add("316#13#100##6")
            ' In this course the information-technology discipline uses key 316, sits at position
            ' 13, and has twenty-eight modules, ending with code 6410.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6410))
            wListaDisciplinasEModulos.Add(316, wListaModulos)

            'Português
            wListaDisciplinas.Add("354#14#200##6")
            wListaModulos = New List(Of Integer)
            ' Resolves codes 1929 to 1935 in order. This discipline takes position 14 in this
            ' course.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
            wListaDisciplinasEModulos.Add(354, wListaModulos)

            'Físico-Químico
            wListaDisciplinas.Add("461#15#200##6")
            wListaModulos = New List(Of Integer)
            ' Literal IDs 20 to 35, sixteen modules in total, at position 15.
            wListaModulos.Add(20)
            wListaModulos.Add(21)
            wListaModulos.Add(22)
            wListaModulos.Add(23)
            wListaModulos.Add(24)
            wListaModulos.Add(25)
            wListaModulos.Add(26)
            wListaModulos.Add(27)
            wListaModulos.Add(28)
            wListaModulos.Add(29)
            wListaModulos.Add(30)
            wListaModulos.Add(31)
            wListaModulos.Add(32)
            wListaModulos.Add(33)
            wListaModulos.Add(34)
            wListaModulos.Add(35)
            wListaDisciplinasEModulos.Add(461, wListaModulos)


            'Linguagem e Comunicação
            If DisciplinaLE = 0 Then Exit Sub
            ' Reached only when the first of the four lookups returned a non-zero key. That key
            ' becomes both the descriptor's first field and the dictionary key, mapped to an empty
            ' module list.
            wListaDisciplinas.Add(DisciplinaLE & "#16#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaLE, New List(Of Integer))

            'Saber Científico na Atividade Técnica
            If DisciplinaSL = 0 Then Exit Sub
            ' Same pattern for the second looked-up discipline, at position 17. A zero key exits
            ' before any descriptor with position 16 or later is used.
            wListaDisciplinas.Add(DisciplinaSL & "#17#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaSL, New List(Of Integer))

            'Técnologias da informação e comunicação
            If DisciplinaTIC = 0 Then Exit Sub
            ' Position 18. The descriptor's first field comes from the lookup, not from a literal.
            wListaDisciplinas.Add(DisciplinaTIC & "#18#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaTIC, New List(Of Integer))


            'PCE
            If DisciplinaPCE = 0 Then Exit Sub
            ' Position 19 is the last guarded entry. Past this point, all four looked-up keys are
            ' non-zero.
            wListaDisciplinas.Add(DisciplinaPCE & "#19#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaPCE, New List(Of Integer))

            'Prova Final de Linguagem e Comunicação
            wListaDisciplinas.Add("323#20#600##14")
            ' The final discipline, at position 20, gets the three module IDs resolved at the top
            ' of the method.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(LinguagemComercialPortuguesLE)
            wListaModulos.Add(LinguagemComercialPortuguesLE_Complemento)
            wListaModulos.Add(ComunidadeBrasil)
            wListaDisciplinasEModulos.Add(323, wListaModulos)


            'chama funcao para adicionar Curso
            Dim pkCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, wNomeCurso, wAnoInicial, wDuracao, wPKSistemaEnsino, wPKNivelEnsino, wListaDisciplinas, wListaDisciplinasEModulos, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

            'Depois de Criar novo curso fazer update das areas
            sql1 = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso
            ' Stamps the new row returned by CriaNovoCurso. For the moulds call it produces: SET
            ' AreaFormacaoUFCD = '521', CodigoReferenciaUFCD = '521338', CursoOficial = 1,
            ' CodigoInternoCurso = 90124 WHERE (PK_Curso = the returned key).
            sql1 = sql1 & " WHERE (PK_Curso = " & pkCurso & ")"
            ' X runs the statement on the same provider connection, separately from
            ' CriaNovoCurso's work. The stamp happens only after the course row exists.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql1, GalmelioMais.Core.SQL.EmptyParam)

        End If
    End Sub

    ''' <summary>
    ''' Builds the CNC course with the same flow as the moulds builder: check by the defining
    ''' fields, build the descriptors and module map, create the course, then stamp the extra
    ''' columns. The disciplines differ at positions 13 to 15.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMaquinacaoCNC(ByVal NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        Dim wListaDisciplinas As New List(Of String)
        Dim wListaModulos As New List(Of Integer)
        Dim wListaDisciplinasEModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim wCursoOrigem As Integer = 0

        'DADOS DO CURSO
        Dim wNomeCurso As String = "Técnico de Maquinação e Programação CNC (A Partir De 2015/2016)"
        ' These must match the values in the existence query on the lines below, for the same
        ' reason as in the moulds builder.
        Dim wAnoInicial As Integer = 10
        Dim wDuracao As Integer = 3
        Dim wPKSistemaEnsino As Integer = 2
        Dim wPKNivelEnsino As Integer = 5

        'DISCIPLINAS
        Dim DisciplinaLE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim DisciplinaSL As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim DisciplinaTIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim DisciplinaPCE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Resolved before the check, as in the moulds builder. Only discipline 323 uses these IDs.
        Dim LinguagemComercialPortuguesLE As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim LinguagemComercialPortuguesLE_Complemento As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ComunidadeBrasil As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        'verifica se é preciso criar o curso
        Dim sql1 As String = ""
        sql1 = "SELECT PK_Curso "
        sql1 = sql1 & "FROM C_Curso "
        ' The name is inlined between quotes. Only the name differs from the moulds query, and the
        ' other four filters are the same.
        sql1 = sql1 & "WHERE (Nome = '" & wNomeCurso & "') AND (AnoInicial = " & wAnoInicial & ") AND (Duracao = " & wDuracao & ") AND (FK_SistemaEnsino = " & wPKSistemaEnsino & ") AND (FK_NivelEnsino = " & wPKNivelEnsino & ") "
        sql1 = sql1 & "GROUP BY PK_Curso"

        Dim tbl As DataTable
        ' Returns one row per matching course key, because of the GROUP BY.
        tbl = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql1, GalmelioMais.Core.SQL.EmptyParam)

        ' Builds the course only when no match exists, which makes repeated runs of this step
        ' leave an existing course untouched.
        If tbl.Rows.Count = 0 Then

            'Estrutura Curso

            'Include Componente
            wListaDisciplinas.Add("578#1#320##13")
            ' Starts filling the list created at the top of the method. The same codes, 6086 to
            ' 6094, are used as in the moulds course.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
            ' Stores this list by reference under key 578, so it must not be changed afterwards.
            wListaDisciplinasEModulos.Add(578, wListaModulos)

            'Organização da Produção
            wListaDisciplinas.Add("399#2#220#21#13")
            ' A new list per discipline keeps the dictionary values independent of each other.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(89)
            wListaModulos.Add(90)
            wListaModulos.Add(91)
            wListaModulos.Add(92)
            wListaModulos.Add(93)
            wListaModulos.Add(94)
            wListaModulos.Add(95)
            wListaModulos.Add(96)
            wListaModulos.Add(97)
            wListaDisciplinasEModulos.Add(399, wListaModulos)

            'Proteção no Trabalho
            wListaDisciplinas.Add("331#3#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(98)
            wListaModulos.Add(99)
            wListaModulos.Add(100)
            wListaModulos.Add(101)
            wListaModulos.Add(102)
            wListaModulos.Add(103)
            wListaModulos.Add(104)
            wListaModulos.Add(105)
            wListaModulos.Add(106)
            wListaDisciplinasEModulos.Add(331, wListaModulos)

            'Geometria e Gráficos Técnicos
            wListaDisciplinas.Add("274#4#220#21#13")
            wListaModulos = New List(Of Integer)
            ' Positions 4 to 12 use the same keys and modules as the moulds course.
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
            wListaDisciplinasEModulos.Add(274, wListaModulos)

            'Materiais e Ferramentas
            wListaDisciplinas.Add("17#5#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            wListaDisciplinasEModulos.Add(17, wListaModulos)

            'Maquinação Convencional
            wListaDisciplinas.Add("401#6#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            wListaDisciplinasEModulos.Add(401, wListaModulos)

            'Máquinas Ferramentas
            wListaDisciplinas.Add("333#7#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            wListaDisciplinasEModulos.Add(333, wListaModulos)

            'Metrologia
            wListaDisciplinas.Add("275#8#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            wListaDisciplinasEModulos.Add(275, wListaModulos)

            'Desenho e Projeto
            wListaDisciplinas.Add("20#9#220#21#13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            wListaDisciplinasEModulos.Add(20, wListaModulos)

            'Tecnologia dos Materiais
            wListaDisciplinas.Add("63#10#220##13")
            wListaModulos = New List(Of Integer)
            ' Literal IDs 107 to 112, exactly as in the moulds course.
            wListaModulos.Add(107)
            wListaModulos.Add(108)
            wListaModulos.Add(109)
            wListaModulos.Add(110)
            wListaModulos.Add(111)
            wListaModulos.Add(112)
            wListaDisciplinasEModulos.Add(63, wListaModulos)


            'Formação Científica
            wListaDisciplinas.Add("810#11#100##13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
            wListaDisciplinasEModulos.Add(810, wListaModulos)

            'Inglês
            wListaDisciplinas.Add("241#12#140##13")
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(113)
            wListaModulos.Add(114)
            wListaModulos.Add(115)
            wListaModulos.Add(116)
            wListaModulos.Add(117)
            wListaModulos.Add(118)
            wListaModulos.Add(119)
            wListaModulos.Add(120)
            wListaModulos.Add(121)
            wListaModulos.Add(122)
            wListaModulos.Add(123)
            wListaModulos.Add(124)
            wListaModulos.Add(126)
            wListaModulos.Add(127)
            wListaModulos.Add(128)
            wListaModulos.Add(125)
            wListaDisciplinasEModulos.Add(241, wListaModulos)

            'Português
            wListaDisciplinas.Add("354#13#200##6")
            ' Here this discipline sits at position 13, one place earlier than in the moulds
            ' course, because this course puts the information-technology discipline later.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
            wListaDisciplinasEModulos.Add(354, wListaModulos)

            'Físico-Químico
            wListaDisciplinas.Add("461#14#200##6")
            ' Literal IDs 20 to 35 at position 14.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(20)
            wListaModulos.Add(21)
            wListaModulos.Add(22)
            wListaModulos.Add(23)
            wListaModulos.Add(24)
            wListaModulos.Add(25)
            wListaModulos.Add(26)
            wListaModulos.Add(27)
            wListaModulos.Add(28)
            wListaModulos.Add(29)
            wListaModulos.Add(30)
            wListaModulos.Add(31)
            wListaModulos.Add(32)
            wListaModulos.Add(33)
            wListaModulos.Add(34)
            wListaModulos.Add(35)
            wListaDisciplinasEModulos.Add(461, wListaModulos)

            'Tecnologias da Informação e comunicação
            wListaDisciplinas.Add("314#15#100##6")
            ' At position 15 this course uses key 314 instead of 316, with thirteen modules from
            ' codes 2904 to 2906 and 4875 to 4884.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            wListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            wListaDisciplinasEModulos.Add(314, wListaModulos)

            'Linguagem e Comunicação
            If DisciplinaLE = 0 Then Exit Sub
            ' Positions 16 to 19 come from the four lookups. A zero key exits before its
            ' descriptor is added, and nothing is written.
            wListaDisciplinas.Add(DisciplinaLE & "#16#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaLE, New List(Of Integer))

            'Saber Científico na Atividade Técnica
            If DisciplinaSL = 0 Then Exit Sub
            wListaDisciplinas.Add(DisciplinaSL & "#17#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaSL, New List(Of Integer))

            'Técnologias da informação e comunicação
            If DisciplinaTIC = 0 Then Exit Sub
            wListaDisciplinas.Add(DisciplinaTIC & "#18#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaTIC, New List(Of Integer))


            'PCE
            If DisciplinaPCE = 0 Then Exit Sub
            wListaDisciplinas.Add(DisciplinaPCE & "#19#0##14")
            wListaDisciplinasEModulos.Add(DisciplinaPCE, New List(Of Integer))

            'Prova Final de Linguagem e Comunicação
            wListaDisciplinas.Add("323#20#600##14")
            ' The final discipline, at position 20, gets the three module IDs resolved at the
            ' start of the method.
            wListaModulos = New List(Of Integer)
            wListaModulos.Add(LinguagemComercialPortuguesLE)
            wListaModulos.Add(LinguagemComercialPortuguesLE_Complemento)
            wListaModulos.Add(ComunidadeBrasil)
            wListaDisciplinasEModulos.Add(323, wListaModulos)

            'chama funcao para adicionar Curso
            Dim pkCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, wNomeCurso, wAnoInicial, wDuracao, wPKSistemaEnsino, wPKNivelEnsino, wListaDisciplinas, wListaDisciplinasEModulos, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)


            'Depois de Criar novo curso fazer update das areas
            sql1 = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso
            ' For this call the statement becomes SET AreaFormacaoUFCD = '521',
            ' CodigoReferenciaUFCD = '521052', CursoOficial = 1, CodigoInternoCurso = 90125,
            ' filtered by the new course key.
            sql1 = sql1 & " WHERE (PK_Curso = " & pkCurso & ")"
            ' Runs after CriaNovoCurso has returned its key, so the filter targets the row that
            ' was just created.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql1, GalmelioMais.Core.SQL.EmptyParam)
        End If
    End Sub

End Class
