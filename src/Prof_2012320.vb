' Adds the Técnico de Desporto course to the database as a registered update, then deletes the
' area '813' rows from C_Cursos_UFCD_Profissional. Run passes control to the base class MotherRun.
' ChildRun calls CriaNovoCursoTecnicoDesporto first and issues the DELETE only after it returns,
' so the delete happens whether the course was created, already existed or was skipped. The helper
' first checks for an existing course. It then builds a list of '#'-encoded discipline lines and a
' dictionary from each discipline key to its module IDs, and passes both to
' Actualizacoes_Funcoes.CriaNovoCurso. Finally it writes UFCD codes onto the returned course row.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012320
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Fixed creation timestamp exposed through IUpdateBD; it is a constant, not the moment the
    ''' update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 6, 6, 17, 30, 0)
        End Get
    End Property

    ''' <summary>
    ''' pkEscola is not used here, and both steps use the "SubSonicProvider" connection. The DELETE
    ''' runs after the helper returns, including when the helper leaves early through any of its
    ''' Exit Sub paths.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Arguments are internal course code 90049, UFCD area 813 and UFCD reference 813353; the
        ' last two end up on the new course row through the UPDATE at the end of the helper.
        CriaNovoCursoTecnicoDesporto("SubSonicProvider", 90049, 813, 813353)

        ' CodigoArea is compared as text, hence the quotes; the value matches the area 813 passed
        ' to the helper above.
        Dim comando As String = "DELETE FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '813') "

        ' SQL.X executes the statement with no parameters (SQL.EmptyParam), because the values are
        ' already inlined in the text.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, comando, SQL.EmptyParam)

    End Sub


    ''' <summary>
    ''' Creates the course at most once: if a C_Curso row with the same name, initial year,
    ''' duration, system and level exists, nothing is written. NomeProvider selects the DataService
    ''' connection for the queries and the discipline lookups.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesporto(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim dataQuery As String = ""

        ' Each entry is a '#'-separated string whose first field is a discipline key that must
        ' also be a key in Listagem_Classificacao_Modulos, and whose second field is a running
        ' index from 1 to 20. For example, "578#1#320##13" splits into 578, 1, 320, an empty field
        ' and 13.
        Dim Listagem_Curso As New List(Of String)             'Cria array onde vai guardar as definições do Curso
        Dim Listagem_Modulo_Classificacao As New List(Of Integer)        'Cria array onde vai guardar as definições da classificacao dos módulos, conforme a disciplina
        ' Dictionary.Add throws ArgumentException on a duplicate key, so every discipline key must
        ' be distinct, including the PKs looked up below.
        Dim Listagem_Classificacao_Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKNovoCurso As Integer = 0

        '#################################################################################################################################################################################################
        '########## CRIAR CURSO - Técnico de Desporto (A Partir De 2015/2016) ###########################################################################################################################
        '#################################################################################################################################################################################################
        Dim NomeCurso As String = "Técnico de Desporto (A Partir De 2015/2016)"
        ' These four values and NomeCurso serve both as the duplicate-check criteria and as
        ' arguments to CriaNovoCurso, so changing one also changes which existing row counts as a
        ' match.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FKSisRegime As Integer = 2
        Dim FKNivelEnsino As Integer = 5

        'Criação das 4 disciplinas - Codigos da disciplinas conforme tabela 11 do ficheiro de mapeamento da DGE
        Dim Tecnico_Desporto_Disciplina_Integrada As Integer = BriteRix.Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' Each of the four discipline PKs is tested against 0 further down, and a 0 result stops
        ' the helper before the course is created.
        Dim Tecnico_Desporto_Disciplina_Externa As Integer = BriteRix.Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PSC_Portugues As Integer = BriteRix.Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim Tecnico_Desporto_Disciplina_Integrada_2 As Integer = BriteRix.Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'Módulos das disciplinas que já existem
        Dim Tecnica_Especifica_de_Natacao_Desporto_Aquaticos_Inter As Integer = BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' These three module IDs are the modules of the last entry (key 323, index 20). They are
        ' resolved up front, but unlike the discipline PKs they are not tested for 0.
        Dim Tecnica_Especifica_de_Desportos_Coletivos_Inter As Integer = BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim Tecnica_Especifica_de_Atletismo_Inter As Integer = BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'Verificar se o curso já existe
        dataQuery = ""
        dataQuery = "SELECT PK_Curso "
        dataQuery = dataQuery & "FROM C_Curso "
        dataQuery = dataQuery + "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FKSisRegime & ") AND (FK_NivelEnsino = " & FKNivelEnsino & ") "
        ' GROUP BY PK_Curso collapses repeated rows, so any row count other than 0 means the
        ' course already exists.
        dataQuery = dataQuery & "GROUP BY PK_Curso"

        ' Only the row count of the returned DataTable is used.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, dataQuery, SQL.EmptyParam)

        'Se existe, não cria e sai sem alterar nada.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' Nota: No array de disciplinas, criar com o PK da disciplina e o respectivo nivel ensino
        ' CodigosInternosModulos - Optativos: Criar PK unico de -88888 à -100000
        ' CodigosInternosModulos - Terminais: Criar PK unico de -60000 à -65535

        '#### DEFINIÇÃO DAS DISCIPLINAS ############################################################
        ' NÃO ESQUECER DE SEREM SEQUENCIAIS, caso contrário não irão ser inseridas!

        '###### CLASSE 3 ######
        'Ano 1 - classe 3
        Listagem_Curso.Add("578#1" & "#" & "320" & "##" & "13")
        ' Module lists hold either literal module IDs, as here, or IDs resolved from internal
        ' codes by DaIDModuloPeloCodigoInterno; both kinds reach the dictionary as plain integers.
        With Listagem_Modulo_Classificacao
            '12 modulos
            .Add(1)
            .Add(2)
            .Add(3)
            .Add(4)
            .Add(5)
            .Add(6)
            .Add(7)
            .Add(8)
            .Add(9)
            .Add(10)
            .Add(11)
            .Add(12)

        End With
        ' The key 578 repeats the first field of the entry just added to Listagem_Curso, which is
        ' how each line is paired with its modules.
        Listagem_Classificacao_Modulos.Add(578, Listagem_Modulo_Classificacao)

        'Ano 2 - classe 3
        Listagem_Curso.Add("399#2" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '9 modulos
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
        Listagem_Classificacao_Modulos.Add(399, Listagem_Modulo_Classificacao)

        'Ano 3 - classe 3
        Listagem_Curso.Add("331#3" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '9 modulos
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
        Listagem_Classificacao_Modulos.Add(331, Listagem_Modulo_Classificacao)


        'Disciplina nova
        Listagem_Curso.Add("274#4" & "#" & "220#21" & "#" & "13")
        ' A new List is created before each discipline because the dictionary keeps the list
        ' reference; refilling the previous list would give every key the same modules.
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '9 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        End With
        Listagem_Classificacao_Modulos.Add(274, Listagem_Modulo_Classificacao)


        Listagem_Curso.Add("17#5" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '9 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        End With
        Listagem_Classificacao_Modulos.Add(17, Listagem_Modulo_Classificacao)

        'Ano 2 - classe 20
        Listagem_Curso.Add("401#6" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        Listagem_Classificacao_Modulos.Add(401, Listagem_Modulo_Classificacao)

        'Ano 3 - classe 20
        Listagem_Curso.Add("333#7" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        Listagem_Classificacao_Modulos.Add(333, Listagem_Modulo_Classificacao)

        'Ano 1 - classe 20
        Listagem_Curso.Add("275#8" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        Listagem_Classificacao_Modulos.Add(275, Listagem_Modulo_Classificacao)

        ' Entry 9 (key 20) takes codes 4337 to 4342, which lie between those of entry 7 (4331 to
        ' 4336) and entry 8 (4343 to 4348); the index follows the Add order, not the code order.
        Listagem_Curso.Add("20#9" & "#" & "220#21" & "#" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)    'Mesma disciplina anterior mas modulos novos
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        Listagem_Classificacao_Modulos.Add(20, Listagem_Modulo_Classificacao)

        'Disciplina nova
        Listagem_Curso.Add("63#10" & "#" & "220" & "##" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)

        End With
        Listagem_Classificacao_Modulos.Add(63, Listagem_Modulo_Classificacao)

        ' Entries 11 to 13 set the third field to 100, 140 and 100. Entries 13 to 15 end in 6
        ' instead of 13.
        Listagem_Curso.Add("810#11" & "#" & "100" & "##" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '6 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))

        End With
        Listagem_Classificacao_Modulos.Add(810, Listagem_Modulo_Classificacao)

        Listagem_Curso.Add("241#12" & "#" & "140" & "##" & "13")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '16 modulos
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
            ' The IDs go in as 124, 126, 127, 128, 125, and the list keeps this insertion order
            ' when passed on.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)

        End With
        Listagem_Classificacao_Modulos.Add(241, Listagem_Modulo_Classificacao)

        Listagem_Curso.Add("631#13" & "#" & "100" & "##" & "6")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '8 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))

        End With
        Listagem_Classificacao_Modulos.Add(631, Listagem_Modulo_Classificacao)

        Listagem_Curso.Add("870#14" & "#" & "200" & "##" & "6")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '7 modulos
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5029))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5030))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5031))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5032))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5033))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5034))
            .Add(BriteRix.Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5035))
        End With
        Listagem_Classificacao_Modulos.Add(870, Listagem_Modulo_Classificacao)

        '###### CLASSE 2 ######
        Listagem_Curso.Add("461#15" & "#" & "200" & "##" & "6")
        ' Key 461 uses literal module IDs 20 to 35; the 20 here is a module ID and is unrelated to
        ' the discipline key 20 of entry 9.
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '16 modulos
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
        Listagem_Classificacao_Modulos.Add(461, Listagem_Modulo_Classificacao)

        '###### DISCIPLINAS TERMINAIS ######
        'Tem de se criar uma disciplina terminal para cada curso, para que possam ser alterados os codigos de MEC para cada curso
        'Para que não seja necessário alterar os codigos das disciplinas que já existem.
        If Tecnico_Desporto_Disciplina_Integrada = 0 Then Exit Sub
        ' Entries 16 to 19 use the PKs looked up at the start, each with third field 0, an empty
        ' fourth field, last field 14 and an empty module list. If any lookup returned 0, the
        ' helper exits before that entry, so no course is created and the UPDATE is skipped, while
        ' ChildRun still runs its DELETE.
        Listagem_Curso.Add(Tecnico_Desporto_Disciplina_Integrada & "#16#0##14")
        ' An empty list, rather than no key, keeps every Listagem_Curso entry paired with a
        ' dictionary key.
        Listagem_Classificacao_Modulos.Add(Tecnico_Desporto_Disciplina_Integrada, New List(Of Integer))

        If Tecnico_Desporto_Disciplina_Externa = 0 Then Exit Sub
        Listagem_Curso.Add(Tecnico_Desporto_Disciplina_Externa & "#17#0##14")
        Listagem_Classificacao_Modulos.Add(Tecnico_Desporto_Disciplina_Externa, New List(Of Integer))

        If PSC_Portugues = 0 Then Exit Sub
        Listagem_Curso.Add(PSC_Portugues & "#18#0##14")
        Listagem_Classificacao_Modulos.Add(PSC_Portugues, New List(Of Integer))

        If Tecnico_Desporto_Disciplina_Integrada_2 = 0 Then Exit Sub
        Listagem_Curso.Add(Tecnico_Desporto_Disciplina_Integrada_2 & "#19#0##14")
        Listagem_Classificacao_Modulos.Add(Tecnico_Desporto_Disciplina_Integrada_2, New List(Of Integer))

        ' Index 20 is the last entry and reuses the three module IDs resolved near the top.
        Listagem_Curso.Add("323#20" & "#" & "600" & "##" & "14")
        Listagem_Modulo_Classificacao = New List(Of Integer)
        With Listagem_Modulo_Classificacao
            '3 modulos
            .Add(Tecnica_Especifica_de_Natacao_Desporto_Aquaticos_Inter)
            .Add(Tecnica_Especifica_de_Desportos_Coletivos_Inter)
            .Add(Tecnica_Especifica_de_Atletismo_Inter)
        End With
        Listagem_Classificacao_Modulos.Add(323, Listagem_Modulo_Classificacao)

        '####################################################

        PKNovoCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso,
                                                          AnoInicial, Duracao,
                                                          FKSisRegime, FKNivelEnsino,
                                                          Listagem_Curso,
                                                          Listagem_Classificacao_Modulos,
                                                          "813353",
                                                          "Portaria nº 74-A/2013 de 15 de Agosto",
                                                          "V_2012320"
                                                         )

        ' The value returned by CriaNovoCurso is used as the PK of the row to update. With the
        ' arguments from ChildRun this sets AreaFormacaoUFCD = '813', CodigoReferenciaUFCD =
        ' '813353', CursoOficial = 1 and CodigoInternoCurso = 90049. CriaNovoCurso receives the
        ' literal "813353" rather than CodigoReferenciaUFCD, so changing that argument in ChildRun
        ' only affects this UPDATE.
        dataQuery = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKNovoCurso & ")"

        ' Reached only when all four discipline lookups were non-zero and the duplicate check
        ' found no row.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, dataQuery, SQL.EmptyParam)

    End Sub


    ''' <summary>
    ''' Version string for this update, matching the numeric suffix of the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.320"
    End Function

    ''' <summary>
    ''' IUpdateBD entry point; it forwards pkEscola unchanged to the base class MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

End Class
