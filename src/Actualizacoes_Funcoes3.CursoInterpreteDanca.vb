' Adds missing reference data to a school database, one routine per change, and every routine runs
' a read query before it writes so that running it again changes nothing. Each method gets its
' connection string from DataService.GetInstance(NomeProvider).DefaultConnectionString, reads with
' SQL.Q and writes with SQL.X. The largest routine builds a vocational course: PRE holds one
' '#'-separated string per course component, and MSL_PRE maps the first field of each string to
' that component's module IDs, and both are handed to Actualizacoes_Funcoes.CriaNovoCurso. The
' other routines add an enrolment status, lesson slots, postal codes and absence types when they
' are missing, or blank the SMTP settings. The methods share no state and none of them calls
' another.
Imports SubSonic
Imports GalmelioMais.Core

Partial Public Class Actualizacoes_Funcoes3

    ''' <summary>
    ''' Cria um Novo Curso de Profissional - provavelmente usado
    ''' para escrito excepções à Actualização Oficial.
    ''' O Novo Curso ficará ligado ao Sistema de Ensino Profissional
    ''' As Áreas de Saberes e Áreas Especializadas de Formação serão garantidas/criadas automaticamente
    ''' No entanto, caso existam linhas a extra meter, basta colocar na 'collection' o 'pre' com os códigos iniciais
    ''' ex. PRE = {"CodOriginal#1"} (e.g. "633.1" - código original ponto 1, para o bazzar de ter sempre coisas por secção)
    ''' </summary>
    ''' <param name="NomeProvider"></param>
    ''' <remarks></remarks>
    Public Shared Sub CriaNovoCursoInterpreteDancaContemporanea_TomasPrirerel(ByVal NomeProvider As String)
        ' PRE gets one string per component, in the order they are added; the second '#' field
        ' runs 1 to 19 in step with that order.
        Dim PRE As New List(Of String)
        ' MSL is a scratch variable: it is pointed at a fresh list before each component, and the
        ' list it held before stays referenced from MSL_PRE.
        Dim MSL As New List(Of Integer)
        ' The keys are the first '#' field of the matching PRE string (578 for "578#1#320##13").
        ' Dictionary.Add throws ArgumentException on a duplicate key, so each component needs a
        ' distinct first field.
        Dim MSL_PRE As New Dictionary(Of Integer, List(Of Integer))

        ' These five values identify the course in the existence check and are passed unchanged to
        ' CriaNovoCurso, so a change here makes the check and the insert differ together.
        Dim NomeCurso As String = "Interprete de Dança Contemporânea - ES Tomás Prirerel (A Partir De 2011/2012)"
        Dim AnoInicial As Integer = 10
        Dim Duração As Integer = 3
        Dim idSistemaEnsinoProfissional As Integer = 2
        Dim idNivelEnsinoProfissional As Integer = 5

        '0. vê se o curso já existe
        Dim SQLCursoJaExisteG9 As String = ""
        ' The check needs all five columns to match. A course with the same name but a different
        ' Duracao or FK_NivelEnsino is not counted as existing, and the routine would create a
        ' second one.
        SQLCursoJaExisteG9 = "SELECT PK_Curso "
        SQLCursoJaExisteG9 &= "FROM C_Curso "
        SQLCursoJaExisteG9 &= "WHERE (Nome = '" & NomeCurso & "') "
        SQLCursoJaExisteG9 &= "AND (AnoInicial = " & AnoInicial & ") "
        SQLCursoJaExisteG9 &= "AND (Duracao = " & Duração & ") "
        SQLCursoJaExisteG9 &= "AND (FK_SistemaEnsino = " & idSistemaEnsinoProfissional & ") "
        SQLCursoJaExisteG9 &= "AND (FK_NivelEnsino = " & idNivelEnsinoProfissional & ") "
        SQLCursoJaExisteG9 &= "GROUP BY PK_Curso"
        ' GROUP BY collapses repeated PK_Curso values. Only whether any row comes back is used.
        Dim dtCursoJaExiste As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLCursoJaExisteG9, SQL.EmptyParam)
        ' The early exit comes before any CriaNovoModuloCurricular call, so a second run creates
        ' no modules either.
        If dtCursoJaExiste.Rows.Count <> 0 Then
            '' curso já existe
            Exit Sub
        End If

        '1.
        PRE.Add("578#1#320##13") 'PRE deste módulo
        ' The first component lists IDs 1 to 12 directly, with no DaIDModuloPeloCodigoInterno
        ' lookup.
        MSL = New List(Of Integer)
        MSL.AddRange(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}) 'os módulos a que corresponde (códigos genéricos)
        ' The key 578 repeats the first field of the PRE string added just above. The two must
        ' stay paired by hand whenever an entry is edited.
        MSL_PRE.Add(578, MSL)
        '2.
        PRE.Add("399#2#220#21#13") 'PRE deste módulo
        ' Components 2, 3, 10 and 11 also list literal module IDs. The others resolve internal
        ' codes to IDs through DaIDModuloPeloCodigoInterno at run time.
        MSL = New List(Of Integer) From {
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
        MSL_PRE.Add(399, MSL)
        '3.
        PRE.Add("331#3#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        98,
        99,
        100,
        101,
        102,
        103,
        104,
        105,
        106
        }
        MSL_PRE.Add(331, MSL)
        '4.
        PRE.Add("274#4#220#21#13") 'PRE deste módulo
        ' Each lookup turns an internal module code into its ID in the database. The list keeps
        ' the order the codes are written in.
        MSL = New List(Of Integer) From {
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
        MSL_PRE.Add(274, MSL)
        '5.
        PRE.Add("17#5#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)
        }
        MSL_PRE.Add(17, MSL)
        '6.
        PRE.Add("401#6#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)
        }
        MSL_PRE.Add(401, MSL)
        '7.
        PRE.Add("333#7#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)
        }
        MSL_PRE.Add(333, MSL)
        '8.
        PRE.Add("275#8#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)
        }
        MSL_PRE.Add(275, MSL)
        '9.
        PRE.Add("20#9#220#21#13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)
        }
        MSL_PRE.Add(20, MSL)
        '10.
        PRE.Add("63#10#220##13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        107,
        108,
        109,
        110,
        111,
        112
        }
        MSL_PRE.Add(63, MSL)
        '11
        PRE.Add("241#11#140##13") 'PRE deste módulo
        ' The IDs are kept in the order written, with 125 placed after 128; nothing here sorts
        ' them.
        MSL = New List(Of Integer) From {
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
         125
        }
        MSL_PRE.Add(241, MSL)
        '12
        PRE.Add("810#12#100##13") 'PRE deste módulo
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)
        }
        MSL_PRE.Add(810, MSL)
        '13
        PRE.Add("376#13#200##6") 'PRE deste módulo
        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148)
            }
        MSL_PRE.Add(376, MSL)
        '14
        PRE.Add("634#14#200##6") 'PRE deste módulo
        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953)
            }
        MSL_PRE.Add(634, MSL)
        '15
        PRE.Add("870#15#100##6") 'PRE deste módulo
        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5029),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5030),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5031),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5032),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5033),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5034),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5035)
            }
        MSL_PRE.Add(870, MSL)
        'AC0
        PRE.Add("716#16#300##14") 'PRE deste módulo
        ' From this component on, the fifth '#' field is 14 instead of 13 or 6; the string is
        ' passed on to CriaNovoCurso without being read here.
        MSL = New List(Of Integer)
        ' The fifth argument is the internal code that the list below looks up with
        ' DaIDModuloPeloCodigoInterno(5718) and onward. These calls must come before that list,
        ' because the lookup can only find modules that already exist.
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Técnica de Dança Moderna", 85, 5718, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Técnica de Dança Contemporânea I", 85, 5719, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Laboratório I", 85, 5720, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Técnica de Dança Contemporânea II", 104, 5721, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Técnica de Dança Contemporânea III", 103, 5722, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Laboratório II", 103, 5723, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Técnica de Dança Contemporânea IV", 133, 5724, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Técnica de Dança Contemporânea V", 131, 5725, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Laboratório III", 131, 5726, "")

        ' The nine codes 5718 to 5726 match the modules created just above, one for one. Adding a
        ' module means adding both the create call and its lookup here.
        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5718),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5719),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5720),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5721),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5722),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5723),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5724),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5725),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5726)
            }
        ' 716 is the first field of the "716#16#300##14" string, which keeps this entry paired
        ' with PRE.
        MSL_PRE.Add(716, MSL)

        'AC1
        PRE.Add("871#17#230##14") 'PRE deste módulo
        ' This component follows the same pattern as the previous one: six modules are created
        ' with codes 5727 to 5732, then looked up below.
        MSL = New List(Of Integer)
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Corpo, Voz e Movimento", 20, 5727, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Improvisação", 20, 5728, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Improvisação e Composição", 20, 5729, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Poéticas coreográficas", 20, 5730, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Produção I", 30, 5731, "")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Produção II", 30, 5732, "")

        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5727),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5728),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5729),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5730),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5731),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5732)
            }
        MSL_PRE.Add(871, MSL)

        'DT0
        PRE.Add("868#18#350##14") 'PRE deste módulo
        ' The 22 codes run 4927 to 4946 and then jump to 5625 and 5626, all resolved by lookup
        ' rather than created here.
        MSL = New List(Of Integer) From {
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4927),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4928),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4929),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4930),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4931),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4932),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4933),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4934),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4935),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4936),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4937),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4938),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4939),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4940),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4941),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4942),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4943),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4944),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4945),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4946),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5625),
        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5626)
        }
        MSL_PRE.Add(868, MSL)

        '19
        PRE.Add("323#19#420##14") 'PRE deste módulo
        MSL = New List(Of Integer) From {
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872),
            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)
        }
        MSL_PRE.Add(323, MSL)

        ' Both collections are handed over together, and CriaNovoCurso receives the same name,
        ' initial year, duration, system and level used in the existence check. The remaining
        ' literal arguments are passed through as they stand.
        Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duração, idSistemaEnsinoProfissional, idNivelEnsinoProfissional, PRE, MSL_PRE, 212210, "", "")
    End Sub

    ''' <summary>
    ''' Cria uma Nova Situação de Matrícula, que não consta nas
    ''' Alterações Oficiais, mas que é necessário acrescentar.
    ''' </summary>
    ''' <param name="NomeProvider">A Provider do qual se irá fazer as alterações</param>
    ''' <remarks></remarks>
    Public Shared Sub CriaNovaSituacaoMatricula(ByVal NomeProvider As String, ByVal IDSituacao As Integer, ByVal Sigla As String, ByVal Descricao As String)
        ' The status is searched by its primary key only, so an existing row with that ID is left
        ' untouched even if its Abreviatura or Descricao differ from the arguments.
        Dim SQL_Update As String = ""
        Dim ExisteSituacao As DataTable
        SQL_Update = "SELECT PK_SituacaoMatricula FROM D_SituacaoMatricula WHERE (PK_SituacaoMatricula = " & IDSituacao & ") GROUP BY PK_SituacaoMatricula"
        ExisteSituacao = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
        If ExisteSituacao.Rows.Count = 0 Then
            'Cria
            SQL_Update = "SET IDENTITY_INSERT D_SituacaoMatricula ON; INSERT INTO D_SituacaoMatricula (PK_SituacaoMatricula, Abreviatura, Descricao) VALUES (@ID, @Sigla, @Descricao); SET IDENTITY_INSERT D_SituacaoMatricula OFF"
            ' IDENTITY_INSERT is switched on and off inside the same batch, so the new row keeps
            ' the caller's IDSituacao as its key instead of a generated value. That fixed key is
            ' what the next insert depends on.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.Parameter("ID", IDSituacao), SQL.Parameter(Of String)("Sigla", Sigla), SQL.Parameter(Of String)("Descricao", Descricao))
            ' Each new status is linked to FK_NivelEnsino 2 only. When the status already exists,
            ' this link row is not created either.
            SQL_Update = "INSERT INTO D_SituacaoMatriculaNivelEnsino ( FK_SituacaoMatricula, FK_NivelEnsino) VALUES (" & IDSituacao & ", 2)"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
        End If
    End Sub

    ''' <summary>
    ''' Limpa os Campos de Email na Configuração
    ''' que corresponde ao Demo de Teste
    ''' </summary>
    ''' <param name="NomeProvider">A Provider com qual se irá fazer as alterações</param>
    ''' <remarks></remarks>
    Public Shared Sub LimpaCamposEmailConfiguracao(ByVal NomeProvider As String)
        Dim SQL_Update As String = ""
        Dim DataTbl As DataTable
        ' The query looks for a configuration row whose LoginSMTP holds one fixed login, and uses
        ' it only as a marker for whether to clear.
        SQL_Update = "SELECT PK_Configuracao FROM D_Configuracao WHERE (LoginSMTP = 'noreply.demo@mail.example') GROUP BY PK_Configuracao"
        DataTbl = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
        ' When no row carries that login, nothing is changed.
        If DataTbl.Rows.Count = 0 Then
            Exit Sub
        Else
            ' The UPDATE has no WHERE clause. Once the marker row is found, SMTP, LoginSMTP,
            ' PasswSMTP and PortaSMTP are blanked on every D_Configuracao row, not only on the
            ' marker row.
            SQL_Update = "UPDATE D_Configuracao SET SMTP = '', LoginSMTP = '', PasswSMTP = '', PortaSMTP = '' "
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
        End If
    End Sub

    ''' <summary>
    ''' Cria os Tempos Letivos 16 a 25 para os Anos Lectivos que existam a começar a 2012
    ''' para evitar problemas com a criação das aulas de Desporto Escolar Interno e Externo
    ''' em 2GO
    ''' </summary>
    ''' <param name="NomeProvider">A Provider a que se quer mexer</param>
    ''' <remarks></remarks>
    Public Shared Sub CriaTemposLetivos(ByVal NomeProvider As String)
        Dim SQL_Update As String = ""
        Dim ExisteTempo As DataTable
        Dim TodosAnosLectivos As DataTable

        ' Only school years with Ano of 2012 or later are covered. If none exist, the loops below
        ' do nothing.
        SQL_Update = "SELECT PK_AnoLectivo FROM D_AnoLectivo WHERE (Ano >= 2012)"
        TodosAnosLectivos = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)

        ' Each year is handled on its own, so a year that already has some of the slots gets only
        ' the missing ones.
        For Each RAno As DataRow In TodosAnosLectivos.Rows
            ' Both bounds are inclusive, giving ten slots per year. With three qualifying years
            ' the loop runs 30 checks and at most 30 inserts.
            For i As Integer = 16 To 25
                ' The check is on the pair of year and slot number. Rows that already exist are
                ' never altered, including their times.
                SQL_Update = "SELECT PK_AnoLectivoTempoLectivo FROM D_AnoLectivoTempoLectivo WHERE (Tempo = " & i & ") AND (FK_AnoLectivo = " & CInt(RAno.Item("PK_AnoLectivo")) & ") GROUP BY PK_AnoLectivoTempoLectivo"
                ExisteTempo = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
                If ExisteTempo.Rows.Count = 0 Then
                    'Cria o Tempo!
                    SQL_Update = "INSERT INTO D_AnoLectivoTempoLectivo (FK_AnoLectivo, Tempo, HoraInicio, HoraTermo) VALUES (" & CInt(RAno.Item("PK_AnoLectivo")) & ", " & i & ", '', '') "
                    ' New slots are written with empty HoraInicio and HoraTermo, so times must be
                    ' filled in separately.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Cria um novo código postal para todos pedidos de contacto na página
    ''' web que tenham CP que não exista na Base de Dados, para que a
    ''' Localidade seja reconhecida
    ''' </summary>
    ''' <param name="NomeProvider">A BD a que se quer mexer</param>
    ''' <param name="CP4">Os quatro dígitos iniciais do CP</param>
    ''' <param name="CP3">Os três dígitos finais do CP</param>
    ''' <param name="CPLocalidade">A Localidade para a qual apontará</param>
    ''' <remarks></remarks>
    Public Shared Sub CriaCodigosPostais(ByVal NomeProvider As String, ByVal CP4 As String, ByVal CP3 As String, ByVal CPLocalidade As String)
        Dim SQL_Update As String = ""

        ' A postal code counts as existing only when the first part, the last part and the
        ' locality all match. The same code with a different locality spelling creates another
        ' row.
        SQL_Update = "SELECT ID FROM T_CODIGOS_POSTAIS WHERE (Codigo = @CP4) AND (CP3 = @CP3) AND (Localidade = @CPLocalidade) GROUP BY ID"
        Dim Existe As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update,
                                        SQL.Parameter(Of String)("CP4", CP4), SQL.Parameter(Of String)("CP3", CP3), SQL.Parameter(Of String)("CPLocalidade", CPLocalidade))
        ' Parameters are used for all three values, so the SELECT and the INSERT compare and store
        ' exactly the same strings.
        If Existe.Rows.Count = 0 Then
            ' IDCodigoPostal_Dordazo and Antigos are always written as 0 for rows created here.
            SQL_Update = "INSERT INTO T_CODIGOS_POSTAIS (IDCodigoPostal_Dordazo, Codigo, CP3, Localidade, Antigos) VALUES (0, @CP4, @CP3, @CPLocalidade, 0) "
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.Parameter(Of String)("CP4", CP4), SQL.Parameter(Of String)("CP3", CP3), SQL.Parameter(Of String)("CPLocalidade", CPLocalidade))
        End If
    End Sub


    ''' <summary>
    ''' Cria um dado Tipo de Falta, consoante existam no Excel enviado.
    ''' No caso, irá ser criado um Tipo que quando tem tempos
    '''  indica Indisciplina Não Assistência à Aula
    ''' </summary>
    ''' <param name="NomeProvider">A BD que se está a mexer</param>
    ''' <remarks></remarks>
    Public Shared Sub CriaTipoFalta(ByVal NomeProvider As String, ByVal Tipo As Integer, ByVal Letra As String, ByVal Descricao As String)
        Dim SQL_Update As String = ""
        ' Existence is judged by the TipoFalta number only. If that number exists, the letter and
        ' description passed in are ignored and the existing row is not updated.
        SQL_Update = "SELECT PK_TipoFalta FROM D_TipoFalta WHERE (TipoFalta = " & Tipo & ") GROUP BY PK_TipoFalta"
        Dim Tbl As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.EmptyParam)
        If Tbl.Rows.Count = 0 Then
            ' Tipo is concatenated into the statement as an Integer, while the text fields go in
            ' as parameters.
            SQL_Update = "INSERT INTO D_TipoFalta (TipoFalta, Letra, Descricao) VALUES (" & Tipo & ", @Letra, @Descricao) "
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL_Update, SQL.Parameter(Of String)("Letra", Letra), SQL.Parameter(Of String)("Descricao", Descricao))
        End If
    End Sub

End Class
