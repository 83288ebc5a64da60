' Applies update 2012.610 in two steps, in this order. ChildRun first attaches four existing
' modules (internal codes 6405 to 6408) at positions 13 to 16 of discipline 241 in the course with
' internal code 6003. It then builds a new course through
' CriaNovoCursoTecnicoFabricoProdutosBiotec. That helper fills two parallel structures, a list of
' '#'-separated discipline rows and a dictionary from discipline id to module ids. It hands both
' to CriaNovoCurso and then updates the new course's codes. A lookup of the course by name and
' shape makes the second step do nothing once the course exists.
Imports GalmelioMais.Core.Extensions.Data

Friend Class Prof_2012610
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument of every insertion and of CriaNovoCurso; its number matches
    ''' Version.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.610"

    Public Overrides Function Version() As String
        Return "2012.610"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2022, 9, 29, 10, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        ' IUpdateBD entry point; the update-specific steps are in ChildRun.
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        'Super-Classe Desporto/Ginástica

        Dim SQL = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso = 6003)"
        ' Reads through the Principal database item, while the course helper below uses the
        ' default connection string of the named SubSonic provider.
        Dim dt = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, SQL)
        For Each r As DataRow In dt.Rows
            Dim idCurso = r.Try("PK_Curso", 0)
            ' Discipline 241 also forms row 11 of the new course built below, and the same four
            ' modules end that row's list there.
            Dim idMatrizDisciplina = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", idCurso, 241, 11)
            If idMatrizDisciplina = 0 Then Continue For

            ' A lookup result of 0 is treated as not found. Only that module is left out, and the
            ' others still get their positions.
            Dim idModulo = DaIDModuloPeloCodigoInterno(6405)
            ' Positions are fixed at 13, 14, 15 and 16 for codes 6405 to 6408, whatever the row
            ' already holds.
            If idModulo <> 0 Then InsereModuloComMatriz(idMatrizDisciplina, 13, "", "", 0, 1, idModulo, _LogVersao)

            idModulo = DaIDModuloPeloCodigoInterno(6406)
            If idModulo <> 0 Then InsereModuloComMatriz(idMatrizDisciplina, 14, "", "", 0, 1, idModulo, _LogVersao)

            idModulo = DaIDModuloPeloCodigoInterno(6407)
            If idModulo <> 0 Then InsereModuloComMatriz(idMatrizDisciplina, 15, "", "", 0, 1, idModulo, _LogVersao)

            idModulo = DaIDModuloPeloCodigoInterno(6408)
            If idModulo <> 0 Then InsereModuloComMatriz(idMatrizDisciplina, 16, "", "", 0, 1, idModulo, _LogVersao)
        Next

        'Criar Novo Curso: Técnico de Fabrico de Produtos Biotecnológicos (A Partir De 2022/2023) 
        CriaNovoCursoTecnicoFabricoProdutosBiotec("SubSonicProvider", 90133, 524, 524001)
    End Sub

    ''' <summary>
    ''' Builds and inserts one complete course. NomeProvider selects the connection for both the
    ''' duplicate check and the final UPDATE, and is also passed to CriaNovoCurso.
    ''' CodigoReferenciaUFCD goes into CriaNovoCurso and the UPDATE. AreaFormacaoUFCD and
    ''' CodigoInternoNovoCurso are written only by the UPDATE.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoFabricoProdutosBiotec(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' One string per matrix row, in insertion order, consumed by CriaNovoCurso together with
        ' matrizDisciplina.
        Dim listaDisciplinas As New List(Of String)
        Dim listaModulosDaDisciplina As New List(Of Integer)
        ' Keys are discipline ids and must be distinct, because Dictionary.Add throws
        ' ArgumentException on a repeated key. That would end the method before the course is
        ' created.
        Dim matrizDisciplina As New Dictionary(Of Integer, List(Of Integer))

        Dim idActEnriquecimentoCurricular As Integer = 0
        Dim nomeDoCurso As String = "Técnico de Fabrico de Produtos Biotecnológicos (A Partir De 2022/2023)"
        ' These shape values and nomeDoCurso form the duplicate-check key and are also arguments
        ' to CriaNovoCurso. Changing one between runs lets a second copy of the course be created.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        ' Four extra-curricular discipline ids looked up by the codes -999991 to -999994. A 0 from
        ' any of them stops the method further down, before anything is written.
        Dim idDisciplinaExtr1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim idDisciplinaExtr2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim idDisciplinaExtr3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim idDisciplinaExtr4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' Module ids for the last row (discipline 323, position 20), resolved at the start and
        ' used only there.
        Dim idModuloExtr1Bas As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)   'Dominar a Língua Estrangeira I
        Dim idModuloExtr2Sec As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)   'Dominar a Língua Estrangeira II
        Dim idModuloExtr3Sec As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)   'Dominar a Língua Estrangeira III
        Dim SQL As String = ""

        'Verificar se o Novo Curso já foi inserido 
        SQL = "SELECT PK_Curso "
        SQL &= "FROM C_Curso "
        ' All five conditions must hold together, so a course with the same name but another year,
        ' duration, system or level does not count as this one.
        SQL &= "WHERE (Nome = '" & nomeDoCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        ' Grouping yields one row per matching course id; only whether any row exists is used.
        SQL &= "GROUP BY PK_Curso"

        Dim dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL)
        ' Leaving here makes the update repeatable. A second run finds the course and writes
        ' nothing, including the UPDATE at the end.
        If dt.Rows.Count <> 0 Then Exit Sub    'Termina aqui a execução pois o Novo Curso já foi inserido

        'Inserir Módulos e Matriz; As 1ª 9 Linhas são de Formação Técnica 1º Ano
        '1) Insere Módulos, Matriz e Coordenação em Todas as Disciplinas
        listaDisciplinas.Add("578#1#320##13")
        ' Each row gets a brand-new list instead of clearing and refilling one, because the
        ' dictionary stores a reference to the list object. Reusing it would leave every
        ' discipline pointing at the last set of modules.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)
        }
        ' The key repeats the first field of the row string just added (578), which is how a row
        ' is paired with its module list.
        matrizDisciplina.Add(578, listaModulosDaDisciplina)

        ' Rows follow the pattern id#n#n#n#n. The second field runs 1 to 20 in insertion order,
        ' and some rows leave the fourth field empty, as in "578#1#320##13".
        listaDisciplinas.Add("399#2#220#21#13")
        ' Module ids here are literals used as they stand, while most other rows resolve ids from
        ' internal codes through DaIDModuloPeloCodigoInterno.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    89,
                    90,
                    91,
                    92,
                    93,
                    94,
                    95,
                    96,
                    97
        }
        matrizDisciplina.Add(399, listaModulosDaDisciplina)

        listaDisciplinas.Add("331#3#220#21#13")
        ' Sixteen modules: the literal ids 98 to 106 followed by seven looked up from codes 6411
        ' to 6417.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    98,
                    99,
                    100,
                    101,
                    102,
                    103,
                    104,
                    105,
                    106,
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417)
        }
        matrizDisciplina.Add(331, listaModulosDaDisciplina)

        listaDisciplinas.Add("274#4#220#21#13")
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)
        }
        matrizDisciplina.Add(274, listaModulosDaDisciplina)

        listaDisciplinas.Add("17#5#220#21#13")
        ' Eleven modules: codes 5001 to 5009, then 6396 and 6397; row 4 above took the next range,
        ' 5010 to 5018.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397)
        }
        matrizDisciplina.Add(17, listaModulosDaDisciplina)

        listaDisciplinas.Add("401#6#220#21#13")
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)
        }
        matrizDisciplina.Add(401, listaModulosDaDisciplina)

        listaDisciplinas.Add("333#7#220#21#13")
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423)
        }
        matrizDisciplina.Add(333, listaModulosDaDisciplina)

        listaDisciplinas.Add("275#8#220#21#13")
        ' Codes 4343 to 4348 belong to row 8, while the lower 4337 to 4342 go to row 9 below.
        ' Pairing follows the rows, not the order of the codes.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)
        }
        matrizDisciplina.Add(275, listaModulosDaDisciplina)

        listaDisciplinas.Add("20#9#220#21#13")
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403)
        }
        matrizDisciplina.Add(20, listaModulosDaDisciplina)

        'Inserir Módulos e Matriz; 3 Linhas de Formação Técnica
        listaDisciplinas.Add("63#10#220##13")
        ' Literal ids 107 to 112, continuing after the 89 to 106 used in rows 2 and 3.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    107,
                    108,
                    109,
                    110,
                    111,
                    112
        }
        matrizDisciplina.Add(63, listaModulosDaDisciplina)

        listaDisciplinas.Add("241#11#140##13")
        ' Literal ids 113 to 128 are listed with 125 placed after 128, and this list order is what
        ' CriaNovoCurso receives. The four lookups at the end are the modules ChildRun attaches to
        ' discipline 241 of the course with code 6003.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    113,
                    114,
                    115,
                    116,
                    117,
                    118,
                    119,
                    120,
                    121,
                    122,
                    123,
                    124,
                    126,
                    127,
                    128,
                    125,
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408)
        }
        matrizDisciplina.Add(241, listaModulosDaDisciplina)

        listaDisciplinas.Add("810#12#100##13")
        ' Fourteen modules: codes 2929 to 2934 and 6437 to 6444.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444)
        }
        matrizDisciplina.Add(810, listaModulosDaDisciplina)

        'Inserir Módulos e Matriz; 2 Linhas de Formação Prática em Contexto de Trabalho
        listaDisciplinas.Add("461#13#200##6")
        ' Literal ids 20 to 35, sixteen modules, in a row whose last field is 6 rather than the 13
        ' used above.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    20,
                    21,
                    22,
                    23,
                    24,
                    25,
                    26,
                    27,
                    28,
                    29,
                    30,
                    31,
                    32,
                    33,
                    34,
                    35
        }
        matrizDisciplina.Add(461, listaModulosDaDisciplina)

        listaDisciplinas.Add("316#14#200##6")
        ' Twenty-eight modules: codes 2904 to 2906, 4875 to 4898, and 6410.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6410)
                }
        matrizDisciplina.Add(316, listaModulosDaDisciplina)

        'Inserir Módulos e Matriz; Disciplina de Formação Científica do 3º Ciclo ou de Equivalência de Secundário
        listaDisciplinas.Add("81#15#100##6")
        ' Literal ids 1954 to 1961, eight modules.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    1954,
                    1955,
                    1956,
                    1957,
                    1958,
                    1959,
                    1960,
                    1961
        }
        matrizDisciplina.Add(81, listaModulosDaDisciplina)

        'Inserir Módulos e Matriz; 4 Linhas de Disciplinas Extra-Curriculares
        If idDisciplinaExtr1 = 0 Then Exit Sub

        ' Reached only when the first extra id is non-zero. Extra-curricular rows take positions
        ' 16 to 19, a third field of 0, a last field of 14 and an empty module list.
        listaDisciplinas.Add(idDisciplinaExtr1 & "#16#0##14")
        ' If two of the four lookups return the same id, this Add (or a later one) throws on the
        ' duplicate key.
        matrizDisciplina.Add(idDisciplinaExtr1, New List(Of Integer))

        ' Each extra id is checked just before its row is added. The first 0 leaves the method
        ' with the structures half-built and discarded, and neither CriaNovoCurso nor the UPDATE
        ' runs.
        If idDisciplinaExtr2 = 0 Then Exit Sub

        listaDisciplinas.Add(idDisciplinaExtr2 & "#17#0##14")
        matrizDisciplina.Add(idDisciplinaExtr2, New List(Of Integer))

        If idDisciplinaExtr3 = 0 Then Exit Sub

        listaDisciplinas.Add(idDisciplinaExtr3 & "#18#0##14")
        matrizDisciplina.Add(idDisciplinaExtr3, New List(Of Integer))

        If idDisciplinaExtr4 = 0 Then Exit Sub

        listaDisciplinas.Add(idDisciplinaExtr4 & "#19#0##14")
        matrizDisciplina.Add(idDisciplinaExtr4, New List(Of Integer))

        'Inserir Módulos e Matriz;  1 Linha de Atividade Enriquecimento Curricular sem Disciplina
        listaDisciplinas.Add("323#20#600##14")
        ' The three language modules resolved at the start form the last row, discipline 323 at
        ' position 20.
        listaModulosDaDisciplina = New List(Of Integer) From {
                    idModuloExtr1Bas,
                    idModuloExtr2Sec,
                    idModuloExtr3Sec
        }
        matrizDisciplina.Add(323, listaModulosDaDisciplina)

        'Inserir o Novo Curso  
        Dim idCurso As Integer = CriaNovoCurso(NomeProvider, 1, nomeDoCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, listaDisciplinas, matrizDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        'Atualizar Áreas de Formação e Códigos de Referência 
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & idCurso & ")"

        ' idCurso is the value returned by CriaNovoCurso, which received both structures, the
        ' shape values, CodigoReferenciaUFCD and _LogVersao. This UPDATE stores the area and
        ' reference code as quoted text and sets CursoOficial to 1. It also writes
        ' CodigoInternoNovoCurso (90133 from ChildRun), the column that ChildRun's queries filter
        ' courses by.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL)
    End Sub

End Class
