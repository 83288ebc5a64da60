Imports GalmelioMais.Core
Imports SubSonic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Data.OleDb
Imports BriteRix.DAL

Partial Public Class Actualizacoes_Funcoes

#Region "Criacao de Tabelas"
    ''' <summary>
    ''' Creates one table by name, only if it does not exist yet, and in some cases fills it with
    ''' default rows or copies rows into it. Steps run one after another on the provider's default
    ''' connection string, and no transaction covers them. If a step fails, everything before it
    ''' stays in place. The exception is caught below, so the caller is never told whether the table
    ''' was created.
    ''' </summary>
    Public Shared Sub CriaTabela(ByVal NomeTabela As String, ByVal NomeProvider As String, Optional ByVal VersaoWeb As Boolean = False)
        ' The existence check is inside this Try as well, so an exception raised while checking
        ' goes to the same Catch as a rejected CREATE TABLE, and the method returns as if nothing
        ' had happened. There is no Finally block, so the early Exit Sub calls inside the Try end
        ' the method with nothing further to run.
        Try

            ' Every call made after the table exists returns here. Default rows and copied rows in
            ' the branches below are therefore written only once, by the call that creates the
            ' table. If that call stops after CREATE TABLE but before the inserts, the table stays
            ' empty, and later calls return here without filling it.
            If VerificaExisteTabela(NomeTabela, NomeProvider) = True Then
                ' Leaving here also skips the follow-up calls tied to single branches, such as the
                ' CriaCampo call after the D_CursosCEF_EFA_Prof_MEMISI fill and the schedule copy
                ' after H_HorarioDatas. Those calls therefore run only in the call that creates
                ' their table.
                Exit Sub
            End If

            ' Each label is the full table name. A name that matches no label goes to Case Else
            ' and returns without creating anything and without an error.
            Select Case NomeTabela
                ' Under Visual Basic's default Option Compare Binary, these string labels match
                ' case-sensitively, so a name that differs from a label only in letter case falls
                ' through to Case Else. Each Case body is its own block scope, which is why many
                ' branches can each declare a local named iSQLInsere without a clash.
                ' C_ConfiguracaoCurso gets FK_Curso plus three INT columns, Curso1Ano to
                ' Curso3Ano, all nullable.
                Case "C_ConfiguracaoCurso"
                    ' Every table here follows the same pattern: an INT IDENTITY primary key,
                    ' nullable columns, and no REFERENCES clause. The database does not enforce
                    ' any FK_ link, so removing a parent row leaves the child rows that point to
                    ' it. Within each branch, NomeTabela has already matched the case label, so
                    ' the new table takes that name.
                    Dim isqlInsereConfiguracaoCurso As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                                "(PK_ConfiguracaoCurso INT IDENTITY PRIMARY KEY, " & _
                                                                "FK_Curso INT NULL, " & _
                                                                "Curso1Ano INT NULL, " & _
                                                                "Curso2Ano INT NULL, " & _
                                                                "Curso3Ano INT NULL, " & _
                                                                "CreatedOn DATETIME NULL, " & _
                                                                "CreatedBy VARCHAR(50) NULL, " & _
                                                                "ModifiedOn DATETIME NULL, " & _
                                                                "ModifiedBy VARCHAR(50) NULL)"
                    ' The same call pattern appears in every branch. Each statement is sent on its
                    ' own, so a failure stops the rest of the branch and leaves the earlier
                    ' statements applied.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereConfiguracaoCurso, SQL.EmptyParam)
                ' C_ConfiguracaoCursoDisciplinas has an FK_ConfiguracaoCurso column whose name
                ' mirrors PK_ConfiguracaoCurso of the table above, but it is a plain nullable INT.
                ' HorasFixas and Horas1Ano to Horas3Ano are FLOAT, which stores binary
                ' approximations. A value of 0.1 is held inexactly, so adding hours and comparing
                ' the total with = can miss by a tiny fraction.
                Case "C_ConfiguracaoCursoDisciplinas"
                    ' No UNIQUE constraint covers Ordem, so two rows with the same
                    ' FK_ConfiguracaoCurso may carry the same Ordem value, and ties are left to
                    ' whatever code reads the rows. A NULL Ordem sorts before every number in an
                    ' ascending ORDER BY in SQL Server.
                    Dim isqlInsereConfiguracaoCursoDisciplinas As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                                           "(PK_ConfiguracaoCursoDisciplinas INT IDENTITY PRIMARY KEY, " & _
                                                                           "FK_ConfiguracaoCurso INT NULL, " & _
                                                                           "FK_Disciplina INT NULL, " & _
                                                                           "HorasFixas FLOAT NULL, " & _
                                                                           "Ordem INT NULL, " & _
                                                                           "Horas1Ano FLOAT NULL, " & _
                                                                           "Horas2Ano FLOAT NULL, " & _
                                                                           "Horas3Ano FLOAT NULL, " & _
                                                                           "CreatedOn DATETIME NULL, " & _
                                                                           "CreatedBy VARCHAR(50) NULL, " & _
                                                                           "ModifiedOn DATETIME NULL, " & _
                                                                           "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereConfiguracaoCursoDisciplinas, SQL.EmptyParam)
                ' This third configuration table hangs off C_ConfiguracaoCursoDisciplinas through
                ' FK_ConfiguracaoCursoDisciplina, which is singular, while the key there is
                ' PK_ConfiguracaoCursoDisciplinas, which is plural. Code joining the two has to
                ' use the exact spellings shown here. Each of the three years has its own Ordem
                ' and Horas pair, so one module row can carry a different position and load for
                ' each year.
                Case "C_ConfiguracaoCursoDisciplinasModulos"
                    ' Precedencias is free text of at most 50 characters. Under SQL Server's usual
                    ' ANSI_WARNINGS ON setting, an INSERT or UPDATE that supplies 51 characters
                    ' fails with a truncation error instead of keeping the first 50, so a long
                    ' precedence list has to be shortened before it is written.
                    Dim isqlInsereConfiguracaoCursoDisciplinasModulos As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                                                  "(PK_ConfiguracaoCursoDisciplinasModulos INT IDENTITY PRIMARY KEY, " & _
                                                                                  "FK_ConfiguracaoCursoDisciplina INT NULL, " & _
                                                                                  "FK_ModuloCurricular INT NULL, " & _
                                                                                  "Precedencias VARCHAR(50) NULL, " & _
                                                                                  "Ordem1Ano INT NULL, " & _
                                                                                  "Horas1Ano FLOAT NULL, " & _
                                                                                  "Ordem2Ano INT NULL, " & _
                                                                                  "Horas2Ano FLOAT NULL, " & _
                                                                                  "Ordem3Ano INT NULL, " & _
                                                                                  "Horas3Ano FLOAT NULL, " & _
                                                                                  "CreatedOn DATETIME NULL, " & _
                                                                                  "CreatedBy VARCHAR(50) NULL, " & _
                                                                                  "ModifiedOn DATETIME NULL, " & _
                                                                                  "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereConfiguracaoCursoDisciplinasModulos, SQL.EmptyParam)
                ' C_AnoTurmaCurso ties a configuration, through FK_ConfiguracaoCurso, to an
                ' AnoLectivo, an Ano and a Turma label. No unique key spans those columns, so two
                ' rows with identical values can coexist, and a lookup by those four values may
                ' return more than one row.
                Case "C_AnoTurmaCurso"
                    Dim isqlInsereAnoTurmaCurso As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                            "(PK_AnoTurmaCurso INT IDENTITY PRIMARY KEY, " & _
                                                            "FK_ConfiguracaoCurso INT NULL, " & _
                                                            "AnoLectivo INT NULL, " & _
                                                            "Ano INT NULL, " & _
                                                            "Turma VARCHAR(50) NULL, " & _
                                                            "CreatedOn DATETIME NULL, " & _
                                                            "CreatedBy VARCHAR(50) NULL, " & _
                                                            "ModifiedOn DATETIME NULL, " & _
                                                            "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereAnoTurmaCurso, SQL.EmptyParam)
                ' C_CurriculoTurma is linked to C_AnoTurmaCurso by FK_AnoTurmaCurso. It adds a
                ' subject, an order, FLOAT Horas and Tempos, and a Turno label. Horas and Tempos
                ' are independent columns: nothing here derives one from the other or checks that
                ' they agree.
                Case "C_CurriculoTurma"
                    Dim isqlInsereCurriculoTurma As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                             "(PK_CurriculoTurma INT IDENTITY PRIMARY KEY, " & _
                                                             "FK_AnoTurmaCurso INT NULL, " & _
                                                             "FK_Disciplina INT NULL, " & _
                                                             "Ordem INT NULL, " & _
                                                             "Horas FLOAT NULL, " & _
                                                             "Tempos FLOAT NULL, " & _
                                                             "Turno VARCHAR(50) NULL, " & _
                                                             "CreatedOn DATETIME NULL, " & _
                                                             "CreatedBy VARCHAR(50) NULL, " & _
                                                             "ModifiedOn DATETIME NULL, " & _
                                                             "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereCurriculoTurma, SQL.EmptyParam)
                ' I_PreInscricaoAluno keeps BI as INT, whose largest value is 2,147,483,647. A
                ' nine-digit number such as 123456789 fits, but a ten-digit one such as 3000000000
                ' is rejected with an arithmetic overflow. A leading zero is lost, so '012345678'
                ' is stored as 12345678. Inscrito is a BIT that also allows NULL, so a filter on
                ' Inscrito = 0 skips rows where the flag was never set.
                Case "I_PreInscricaoAluno"
                    Dim isqlInserePreInscricaoAluno As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                                "(PK_PreInscricaoAluno INT IDENTITY PRIMARY KEY, " & _
                                                                "FK_Escola INT NULL, " & _
                                                                "AnoLectivo INT NULL, " & _
                                                                "Nome VARCHAR(255) NULL, " & _
                                                                "BI INT NULL, " & _
                                                                "DataNascimento DATETIME NULL, " & _
                                                                "Residencia VARCHAR(255) NULL, " & _
                                                                "FK_CodigoPostal INT NULL, " & _
                                                                "Telefone VARCHAR(50) NULL, " & _
                                                                "Telemovel VARCHAR(50) NULL, " & _
                                                                "Email VARCHAR(255) NULL, " & _
                                                                "Habilitacao VARCHAR(255) NULL, " & _
                                                                "Pai VARCHAR(255) NULL, " & _
                                                                "TelefonePai VARCHAR(50) NULL, " & _
                                                                "Mae VARCHAR(255) NULL, " & _
                                                                "TelefoneMae VARCHAR(50) NULL, " & _
                                                                "FK_Curso INT NULL, " & _
                                                                "Inscrito BIT NULL, " & _
                                                                "CreatedOn DATETIME NULL, " & _
                                                                "CreatedBy VARCHAR(50) NULL, " & _
                                                                "ModifiedOn DATETIME NULL, " & _
                                                                "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInserePreInscricaoAluno, SQL.EmptyParam)
                ' PK_Escola is an identity column, so in a new table the first school row receives
                ' 1. The default rows written elsewhere in this method with FK_Escola 1 match that
                ' school only while it is the first row ever inserted. A school deleted and
                ' inserted again gets 2, because SQL Server does not reuse identity values after a
                ' delete.
                Case "D_Escola"
                    ' This table gets no default row here, even though several default rows
                    ' elsewhere in this method use FK_Escola 1.
                    Dim isqlInsereEscola As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_Escola INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_EscolaMISI INT NULL, " & _
                                                     "CodCliente VARCHAR(50) NULL, " & _
                                                     "FK_DRE INT NULL, " & _
                                                     "FK_CAE INT NULL, " & _
                                                     "Morada VARCHAR(255) NULL, " & _
                                                     "FK_CodigoPostal INT NULL, " & _
                                                     "Telefone VARCHAR(50) NULL, " & _
                                                     "Telemovel VARCHAR(50) NULL, " & _
                                                     "Fax VARCHAR(50) NULL, " & _
                                                     "Email VARCHAR(50) NULL, " & _
                                                     "PortariaEscola VARCHAR(50) NULL, " & _
                                                     "DataPortaria DATETIME NULL, " & _
                                                     "ObsPortaria VARCHAR(255) NULL, " & _
                                                     "FK_Distrito INT NULL, " & _
                                                     "FK_Concelho INT NULL, " & _
                                                     "FK_Freguesia INT NULL, " & _
                                                     "FK_OrgaoGestao INT NULL, " & _
                                                     "NomeOrgaoGestao VARCHAR(255) NULL, " & _
                                                     "SexoOrgaoGestao VARCHAR(2) NULL, " & _
                                                     "FK_ServicosAdm INT NULL, " & _
                                                     "NomeServicosAdm VARCHAR(255) NULL, " & _
                                                     "SexoServicosAdm VARCHAR(2) NULL, "
                    ' The first piece ended with "NULL, ", so this piece has to start with a
                    ' column name and not a comma. Both pieces together must keep exactly one
                    ' comma between columns.
                    isqlInsereEscola = isqlInsereEscola + "NIF INT NULL, " & _
                                                          "NIB VARCHAR(50) NULL, " & _
                                                          "FK_Natureza INT NULL, " & _
                                                          "NumAlvara VARCHAR(50) NULL, " & _
                                                          "InicioActividade DATETIME NULL, " & _
                                                          "NomeImpressao VARCHAR(255) NULL, " & _
                                                          "CreatedOn DATETIME NULL, " & _
                                                          "CreatedBy VARCHAR(50) NULL, " & _
                                                          "ModifiedOn DATETIME NULL, " & _
                                                          "ModifiedBy VARCHAR(50) NULL)"
                    ' The statement here is both pieces joined, 33 columns in all. FK_EscolaMISI
                    ' is the column that the D_EscolasAgrupamento branch joins to
                    ' D_EscolasMISI.PK_EscolaMISI. Email is VARCHAR(50) here, so a 60-character
                    ' address that fits D_Empresas.EMail, at VARCHAR(255), is rejected in this
                    ' table. NIF is INT, so any nine-digit number fits, but leading zeros are
                    ' dropped.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereEscola, SQL.EmptyParam)
                Case "D_DRE"
                    ' The lookup tables D_DRE, D_CAE, D_SAE and D_OrgaoGestao have no audit
                    ' columns.
                    Dim isqlInsereDRE As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_DRE INT IDENTITY PRIMARY KEY, " & _
                                                     "Descricao VARCHAR(255) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereDRE, SQL.EmptyParam)
                    ' The lookup rows are written only right after CREATE TABLE. If the fill
                    ' throws, the empty table remains, and later calls skip the fill at the
                    ' existence check.
                    BriteRix.Actualizacoes_Funcoes2.InsereDREs(NomeProvider)
                ' The order of Case labels has no effect on which tables exist first. Each call
                ' handles one name, so whether D_DRE exists before D_CAE, whose rows carry FK_DRE,
                ' depends only on the order in which the caller passes the names. D_CAE's FK_DRE
                ' is a plain nullable INT.
                Case "D_CAE"
                    Dim isqlInsereCAE As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_CAE INT IDENTITY PRIMARY KEY, " & _
                                                     "Descricao VARCHAR(255) NULL, " & _
                                                     "FK_DRE INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlInsereCAE, SQL.EmptyParam)
                    ' The same applies here: the CAE rows are filled once, right after the table
                    ' is created.
                    BriteRix.Actualizacoes_Funcoes2.InsereCAEs(NomeProvider)
                ' D_SAE has only the identity key and Descricao. Unlike D_CAE, it carries no
                ' FK_DRE column, so none of its own columns groups its rows under a D_DRE row.
                Case "D_SAE"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_SAE INT IDENTITY PRIMARY KEY, " & _
                                                     "Descricao VARCHAR(255) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The SAE rows are filled once, right after the table is created.
                    BriteRix.Actualizacoes_Funcoes2.InsereSAEs(NomeProvider)
                ' CodigoDAPP is an INT column separate from PK_OrgaoGestao. SQL Server assigns the
                ' identity key, and CodigoDAPP holds whatever value the fill writes, so the two
                ' numbers need not match. D_Escola has an FK_OrgaoGestao column named after this
                ' table's key.
                Case "D_OrgaoGestao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_OrgaoGestao INT IDENTITY PRIMARY KEY, " & _
                                                     "Descricao VARCHAR(255) NULL, " & _
                                                     "CodigoDAPP INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The management-body rows are filled once, right after the table is created.
                    ' CodigoDAPP is one of the table's columns.
                    BriteRix.Actualizacoes_Funcoes2.InsereOrgaos(NomeProvider)
                ' DescricaoSumario is TEXT. SQL Server cannot compare TEXT with =, and cannot sort
                ' or group by it. Only LIKE and IS NULL work on it directly, so searches on the
                ' summary text have to use LIKE or a CAST to VARCHAR. NumeroSumario has no
                ' uniqueness, so two summaries of the same teacher may share a number. DataSumario
                ' and DataGravacao are separate DATETIME values, and SQL Server rounds each to
                ' steps of about three milliseconds.
                Case "P_ProfessorSumario"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ProfessorSumario INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Professor INT NULL, " & _
                                                     "DataSumario DATETIME NULL, " & _
                                                     "FK_TempoLectivo INT NULL, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_OfertaTurno INT NULL, " & _
                                                     "FK_Disciplina INT NULL, " & _
                                                     "NumeroSumario INT NULL, " & _
                                                     "DescricaoSumario TEXT NULL, " & _
                                                     "DataGravacao DATETIME NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' P_ProfessorSinteses names its key PK_ProfessorSintese, in the singular, and
                ' P_ProfessorSintesesFaltas refers to it as FK_ProfessorSintese. It holds six TEXT
                ' columns, a Dificuldade and an Estrategia for each of three periods. Because the
                ' periods are columns rather than rows, a fourth period would need two new columns
                ' here.
                Case "P_ProfessorSinteses"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ProfessorSintese INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Professor INT NULL, " & _
                                                     "FK_Matricula INT NULL, " & _
                                                     "FK_LinhaMatricula INT NULL, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_OfertaTurno INT NULL, " & _
                                                     "FK_Disciplina INT NULL, " & _
                                                     "Dificuldade1Periodo TEXT NULL, " & _
                                                     "Estrategia1Periodo TEXT NULL, " & _
                                                     "Dificuldade2Periodo TEXT NULL, " & _
                                                     "Estrategia2Periodo TEXT NULL, " & _
                                                     "Dificuldade3Periodo TEXT NULL, " & _
                                                     "Estrategia3Periodo TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Nothing restricts Periodo to the three periods that P_ProfessorSinteses has
                ' column pairs for. A row with Periodo 4 or 0 is accepted. TotalDias is an INT
                ' with no check, so a negative count is stored as given.
                Case "P_ProfessorSintesesFaltas"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ProfessorSinteseFalta INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_ProfessorSintese INT NULL, " & _
                                                     "FK_TipoFalta INT NULL, " & _
                                                     "Periodo INT NULL, " & _
                                                     "TotalDias INT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The Descricao column is VARCHAR(50), and every default description below fits in
                ' it. The literals have no N prefix, so accented letters such as ç and ã pass
                ' through the database's code page into the VARCHAR column. Under a collation
                ' whose code page lacks them, a replacement character is stored instead.
                Case "D_AvaliacaoQualitativa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_AvaliacaoQualitativa INT IDENTITY PRIMARY KEY, " & _
                                                     "Tipo INT NULL, " & _
                                                     "Descricao VARCHAR(50) NULL, " & _
                                                     "FK_Escola INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                    ' The Tipo values are written explicitly from 1 to 7, so they do not depend on
                    ' the identity keys the rows receive. Every row carries FK_Escola 1. Nothing
                    ' here inserts a D_Escola row, and no constraint checks that value.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (1, 'Capacidade de aquisição de conhecimentos', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (2, 'Capacidade de aplicação de conhecimentos', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (3, 'Capacidade de iniciativa', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (4, 'Capacidade de comunicação',1 )"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (5, 'Capacidade de trabalho em equipa', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' This is the longest of the seven descriptions. 'Capacidade de articulação
                    ' com o meio envolvente' counts 47 characters, three under the 50 that
                    ' Descricao allows. Lengthening any of these texts past 50 makes that INSERT
                    ' fail and stops the rest of the branch.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (6, 'Capacidade de articulação com o meio envolvente', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (7, 'Capacidade de concretização de projectos', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' D_TipoAvaliacaoQualitativa has the same three data columns as
                ' D_AvaliacaoQualitativa: Tipo, Descricao and FK_Escola. Its Descricao is also
                ' VARCHAR(50). The longest default below, 'Revela por vezes', is 16 characters.
                Case "D_TipoAvaliacaoQualitativa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_TipoAvaliacaoQualitativa INT IDENTITY PRIMARY KEY, " & _
                                                     "Tipo INT NULL, " & _
                                                     "Descricao VARCHAR(50) NULL, " & _
                                                     "FK_Escola INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' Four rows with Tipo 1 to 4 and FK_Escola 1, written one statement at a time.
                    ' A failure partway keeps the earlier rows, and the rest are not retried.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (1, 'Não revela', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (2, 'Revela por vezes', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (3, 'Revela', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Tipo, Descricao, FK_Escola) VALUES (4, 'Não observado', 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Type names in T-SQL are not case-sensitive, so Observacoes Text here is the same
                ' TEXT type spelled in capitals elsewhere. M_EquipaPedagogicaSinteses holds
                ' FK_Matricula, FK_Turma and FK_Aluno side by side. Nothing checks that the three
                ' values describe one consistent enrolment.
                Case "M_EquipaPedagogicaSinteses"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_EquipaPedagogicaSinteses INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Matricula INT NULL, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_Aluno INT NULL, " & _
                                                     "Observacoes Text NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row carries both an FK_AvaliacaoQualitativa and an
                ' FK_TipoAvaliacaoQualitativa, named after the two lookup tables created in this
                ' method, plus FK_EquipaPedagogicaSinteses. Nothing stops two rows for the same
                ' synthesis and the same FK_AvaliacaoQualitativa, so a reader that expects one
                ' answer per item may find two.
                Case "M_EquipaPedagogicaSintesesAvaliacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_EquipaPedagogicaSintesesAvaliacao INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_EquipaPedagogicaSinteses INT NULL, " & _
                                                     "FK_AvaliacaoQualitativa INT NULL, " & _
                                                     "FK_TipoAvaliacaoQualitativa INT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Hora is VARCHAR(10) and is kept apart from the DATETIME Data, so sorting or
                ' comparing by Hora is a string comparison. For example, '9:00' sorts after
                ' '10:00' because the character '9' is greater than '1'. FK_Presidente and
                ' FK_Secretario are plain INT columns.
                Case "M_EquipaPedagogicaActas"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_EquipaPedagogicaActas INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "Data DATETIME NULL, " & _
                                                     "Hora VARCHAR(10) NULL, " & _
                                                     "FK_Presidente INT NULL, " & _
                                                     "FK_Secretario INT NULL, " & _
                                                     "Acta Text NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each agenda item of a minute is one row, linked by FK_EquipaPedagogicaActas. No
                ' column orders the items, so the only stable order is the identity key. Without
                ' an ORDER BY, SQL Server does not promise that rows come back in insertion order.
                Case "M_EquipaPedagogicaActasOrdemTrabalhos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_EquipaPedagogicaActasOrdemTrabalhos INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_EquipaPedagogicaActas INT NULL, " & _
                                                     "OrdemTrabalhos VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Disciplina and Professor are stored as VARCHAR(255) names, not as keys. Renaming
                ' a subject or teacher elsewhere leaves these rows with the old text, and a name
                ' longer than 255 characters is rejected.
                Case "M_EquipaPedagogicaActasOutrosElementos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_EquipaPedagogicaActasOutrosElementos INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_EquipaPedagogicaActas INT NULL, " & _
                                                     "Disciplina VARCHAR(255) NULL, " & _
                                                     "Professor VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Clausula is VARCHAR(255), not a number, so ordering by it is alphabetical: '10'
                ' sorts before '2'. D_ProtocoloEmpresa, M_ContratoAlunoEmpresa, D_RegulamentoFCT
                ' and D_RegulamentoPAP use the same text Clausula column and behave the same way.
                ' Contrato is TEXT, so it cannot be sorted or compared with =.
                Case "C_CursoContratoFormacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_CursoContratoFormacao INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Curso INT NULL, " & _
                                                     "FK_Escola INT NULL, " & _
                                                     "Clausula VARCHAR(255) NULL, " & _
                                                     "TituloClausula VARCHAR(255) NULL, " & _
                                                     "Contrato TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The key here is PK_Empresa, in the singular, while the table name is plural.
                ' D_MonitorEmpresa, D_ProtocoloEmpresa and D_Protocolos refer to it as FK_Empresa.
                ' CAE is a plain INT value rather than an FK_CAE column as in D_Escola. NIF is
                ' INT, so nine-digit values fit but lose any leading zero.
                Case "D_Empresas"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_Empresa INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Escola INT NULL, " & _
                                                     "DesignacaoSocial VARCHAR(255) NULL, " & _
                                                     "NIF INT NULL, " & _
                                                     "Morada VARCHAR(255) NULL, " & _
                                                     "FK_CodigoPostal INT NULL, " & _
                                                     "Telefone VARCHAR(50) NULL, " & _
                                                     "EMail VARCHAR(255) NULL, " & _
                                                     "NaturezaJuridica VARCHAR(255) NULL, " & _
                                                     "ActividadePrincipal VARCHAR(255) NULL, " & _
                                                     "CAE INT NULL, " & _
                                                     "Observacoes TEXT NULL, " & _
                                                     "RepresentanteEmpresa VARCHAR(255) NULL, " & _
                                                     "CargoRepresentante VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' A monitor belongs to one company through FK_Empresa. M_MatriculaAlunoFCT and
                ' M_MatriculaAlunoFCTEstagio have an FK_Monitor column named after this table's
                ' concept. Nothing checks that a monitor chosen for an enrolment belongs to the
                ' company chosen in the same row.
                Case "D_MonitorEmpresa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_MonitorEmpresa INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Empresa INT NULL, " & _
                                                     "Nome VARCHAR(255) NULL, " & _
                                                     "NomeReduzido VARCHAR(255) NULL, " & _
                                                     "Cargo VARCHAR(255) NULL, " & _
                                                     "Telefone VARCHAR(50) NULL, " & _
                                                     "EMail VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' D_ProtocoloEmpresa stores clauses per company and per AnoLectivo, an INT. The
                ' same clause number can appear in several years, and twice in one year, since no
                ' unique key covers FK_Empresa, AnoLectivo and Clausula.
                Case "D_ProtocoloEmpresa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ProtocoloEmpresa INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Empresa INT NULL, " & _
                                                     "AnoLectivo INT NULL, " & _
                                                     "Clausula VARCHAR(255) NULL, " & _
                                                     "TituloClausula VARCHAR(255) NULL, " & _
                                                     "Contrato TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The M_MatriculaAlunoFCTEstagio branch copies rows out of this table by naming
                ' PK_MatriculaAlunoFCT, FK_Empresa, FK_Monitor and FK_ProfessorOrientador.
                ' Renaming any of these columns here makes that later INSERT ... SELECT fail.
                ' FK_Turma and FK_Aluno are not copied.
                Case "M_MatriculaAlunoFCT"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_MatriculaAlunoFCT INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_Aluno INT NULL, " & _
                                                     "FK_Empresa INT NULL, " & _
                                                     "FK_Monitor INT NULL, " & _
                                                     "FK_ProfessorOrientador INT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table has the same Clausula, TituloClausula and Contrato layout as
                ' C_CursoContratoFormacao, but it is linked to a single FCT enrolment through
                ' FK_MatriculaAlunoFCT rather than to a course and school.
                Case "M_ContratoAlunoEmpresa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ContratoAlunoEmpresa INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_MatriculaAlunoFCT INT NULL, " & _
                                                     "Clausula VARCHAR(255) NULL, " & _
                                                     "TituloClausula VARCHAR(255) NULL, " & _
                                                     "Contrato TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each orientation summary is one row per FK_MatriculaAlunoFCT and DataSumario.
                ' Two summaries on the same day are allowed, since no unique key covers that pair.
                ' Sumario is TEXT, so it can be searched with LIKE but not compared with =.
                Case "M_SumarioOrientadorAluno"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_SumarioOrientadorAluno INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_MatriculaAlunoFCT INT NULL, " & _
                                                     "DataSumario DATETIME NULL, " & _
                                                     "Sumario TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The opening piece ends with "PRIMARY KEY," without a trailing space. T-SQL needs
                ' only the comma to separate column definitions, so the next column name may
                ' follow it directly. Nota is FLOAT, so a mark such as 9.5 is exact, but 0.1 steps
                ' are approximate.
                Case "M_ProvaRecuperacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_ProvaRecuperacao INT IDENTITY PRIMARY KEY," & _
                                                     "AnoLectivo INT NULL, " & _
                                                     "FK_LinhaMatriculaModulo INT NULL, " & _
                                                     "FK_Aluno INT NULL, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_Disciplina INT NULL, " & _
                                                     "FK_Modulo INT NULL, " & _
                                                     "Nota FLOAT NULL, " & _
                                                     "DataNota DATETIME NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_Versao"
                    ' D_Versao gets one default row. D_VersaoWeb, further down, is created empty.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_Versao INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Escola INT NULL, " & _
                                                     "Versao VARCHAR(50) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The date is written as day, month and four-digit year joined by hyphens.
                    ' That matches CONVERT style 105, so the server reads it the same way whatever
                    ' its language setting. Only the date part is kept, so CreatedOn and
                    ' ModifiedOn hold midnight of the day the table was created.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (FK_Escola, Versao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES " & _
                                  "(1, '2008.1', CONVERT(DATETIME,'" & DateTime.Now.ToString("dd-MM-yyyy") & "',105), 'MIRETEC', CONVERT(DATETIME,'" & DateTime.Now.ToString("dd-MM-yyyy") & "',105), 'MIRETEC' )"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "RM_Perfil"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_Perfil INT IDENTITY PRIMARY KEY, " & _
                                                     "Designacao VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The profiles are inserted into a table created in this same branch. Under
                    ' SQL Server's default IDENTITY seed and step of 1, they get PK_Perfil 1 to 4
                    ' in this order, and Administrador is 1. Changing the order changes which
                    ' profile gets which key.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Designacao) VALUES ('Administrador')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Designacao) VALUES ('Professor')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Designacao) VALUES ('Serviços Administrativos')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (Designacao) VALUES ('Executivo')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "RM_Utilizador"
                    ' Escola here is a plain INT named without the FK_ prefix that other tables
                    ' use. No UNIQUE constraint covers Login, so two rows can share a login, and a
                    ' lookup by Login alone may find more than one user.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_Utilizador INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Professor INT NULL, " & _
                                                     "NomeUtilizador VARCHAR(255) NULL, " & _
                                                     "Login VARCHAR(100) NULL, " & _
                                                     "Password VARCHAR(50) NULL, " & _
                                                     "Email VARCHAR(100) NULL, " & _
                                                     "Escola INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' On the freshly created RM_Utilizador, this is the first row, so it gets
                    ' PK_Utilizador 1. That key is the one RM_UtilizadorEmPerfil links to profile
                    ' 1.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (FK_Professor, NomeUtilizador, Login, Password, Email, Escola) VALUES (0, 'Administrador', 'admin', 'admin', '', 1)"
                    ' The administrator row is given FK_Professor 0. Identity keys in the tables
                    ' created here start at 1, so 0 matches no D_Professor row that SQL Server
                    ' numbered. Escola is set to 1, the same value used for FK_Escola in the other
                    ' default rows.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                ' Each row pairs one user with one profile, so a user with two profiles has two
                ' rows. No unique key covers FK_Utilizador and FK_Perfil, so the same pair can be
                ' stored twice, and a count of profiles per user then counts it twice.
                Case "RM_UtilizadorEmPerfil"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_UtilizadorEmPerfil INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Utilizador INT NULL, " & _
                                                     "FK_Perfil INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' This links user 1 to profile 1, which is the first row inserted into
                    ' RM_Utilizador and Administrador in RM_Perfil. That holds only when both
                    ' tables were created by this method with their default rows. The keys are
                    ' written as numbers, so the database does not check them.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (FK_Utilizador, FK_Perfil) VALUES (1, 1)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' TipoSumario is free VARCHAR(50) text. It is not linked to D_TipoSumario, whose
                ' Tipo column is an INT. AnoLectivo is INT and Sumario is TEXT.
                Case "P_SumarioDTurmaDCurso"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_SumarioDTurmaDCurso INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Professor INT NULL, " & _
                                                     "TipoSumario VARCHAR(50) NULL, " & _
                                                     "AnoLectivo INT NULL, " & _
                                                     "DataSumario DATETIME NULL, " & _
                                                     "Sumario TEXT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The key column is PK_TipoContratoME, which is shorter than the table name. In a
                ' freshly created table the six rows get identity keys 1 to 6 in insertion order,
                ' so PK_TipoContratoME and CodME agree only until rows are deleted or added in a
                ' different order.
                Case "D_TipoContratoMEMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_TipoContratoME INT IDENTITY PRIMARY KEY, " & _
                                                     "CodME INT NULL, " & _
                                                     "Descricao VARCHAR(255) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' CodME is written explicitly from 1 to 6 and does not follow
                    ' PK_TipoContratoME.
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (1, 'Associação')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (2, 'Patrocínio')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (3, 'Simples')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (4, 'Desenvolvimento')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (5, 'Cooperação')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO " & NomeTabela & " (CodME, Descricao) VALUES (6, 'Não Abrangido')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' A PAP enrolment row ties a student and turma to an orienting teacher and a
                ' Projecto title of up to 255 characters. M_MatriculaAlunoPAPJuri,
                ' M_MatriculaAlunoPAPJuriActa and DossierPAP_AlunoProfissional refer to it as
                ' FK_MatriculaAlunoPAP.
                Case "M_MatriculaAlunoPAP"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_MatriculaAlunoPAP INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Turma INT NULL, " & _
                                                     "FK_Aluno INT NULL, " & _
                                                     "FK_ProfessorOrientador INT NULL, " & _
                                                     "Projecto VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                ' Each jury member is one row holding a name as text under FK_MatriculaAlunoPAP. A
                ' jury of three means three rows. Nothing limits the number of members or prevents
                ' the same name twice.
                Case "M_MatriculaAlunoPAPJuri"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_MatriculaAlunoPAPJuri INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_MatriculaAlunoPAP INT NULL, " & _
                                                     "NomeJuri VARCHAR(255) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The three pieces together define 30 columns. Apart from the key, CodDisc, the
                ' text fields and the audit columns, the table has 22 VARCHAR(10) columns, one per
                ' teaching category, from PreEscolar to CET. Their meaning depends on whatever
                ' text ColocaDisciplinasNaTabela writes into them.
                Case "D_DisciplinasMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_DisciplinasMISI INT IDENTITY PRIMARY KEY, " & _
                                                     "CodDisc INT NULL, " & _
                                                     "Disciplina VARCHAR(255) NULL, " & _
                                                     "TemParametro VARCHAR(50) NULL, " & _
                                                     "Observacoes VARCHAR(255) NULL, " & _
                                                     "PreEscolar VARCHAR(10) NULL, " & _
                                                     "BasReg1C VARCHAR(10) NULL, " & _
                                                     "BasReg2C VARCHAR(10) NULL, " & _
                                                     "BasReg3C VARCHAR(10) NULL, " & _
                                                     "BasRec1C VARCHAR(10) NULL, " & _
                                                     "BasRec2C VARCHAR(10) NULL, " & _
                                                     "BasRec3C VARCHAR(10) NULL "
                    ' The previous piece ended without a comma, so this piece opens with ", ". If
                    ' either side is changed, the other must change with it, or the statement will
                    ' have zero or two commas at the joint.
                    iSQLInsere = iSQLInsere + ", Sec_Regular_CursosGeral VARCHAR(10) NULL, " & _
                                 "Sec_Regular_CursosCH VARCHAR(10) NULL, " & _
                                 "Sec_Regular_CursosTecnologicos VARCHAR(10) NULL, " & _
                                 "Sec_Regular_Artistico VARCHAR(10) NULL, " & _
                                 "Sec_PlanosProprios VARCHAR(10) NULL, " & _
                                 "Sec_Profissional VARCHAR(10) NULL, " & _
                                 "Sec_Recorrente_CursosCH VARCHAR(10) NULL, " & _
                                 "Sec_Recorrente_CursosTecnologicos VARCHAR(10) NULL, " & _
                                 "Sec_Recorrente_Artistico VARCHAR(10) NULL, " & _
                                 "CEF VARCHAR(10) NULL "
                    ' The same joint rule applies as above: the previous piece ended without a
                    ' comma, and this one opens with one.
                    iSQLInsere = iSQLInsere + ", EFA VARCHAR(10) NULL, " & _
                                  "Artistico_Musica VARCHAR(10) NULL, " & _
                                  "Artistico_Danca VARCHAR(10) NULL, " & _
                                  "CET VARCHAR(10) NULL, " & _
                                  "CreatedOn DATETIME NULL, " & _
                                  "CreatedBy VARCHAR(50) NULL, " & _
                                  "ModifiedOn DATETIME NULL, " & _
                                  "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The subjects are loaded once, right after the table is created.
                    Actualizacoes_Scripts_Disciplinas.ColocaDisciplinasNaTabela(NomeProvider)
                ' D_TipologiaEscolaMISI pairs a CodigoMISI with a Descricao.
                ' M_MatriculaTransferida refers to it through FK_TipologiaEscolaMISI. CodigoMISI
                ' and PK_TipologiaEscolaMISI are separate numbers, so code has to use the one its
                ' join names.
                Case "D_TipologiaEscolaMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_TipologiaEscolaMISI INT IDENTITY PRIMARY KEY, " & _
                                               "CodigoMISI INT NULL, " & _
                                               "Descricao VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The typology rows are loaded once, right after the table is created.
                    Actualizacoes_MISI.PreencheTabelaTipologiaEcola(NomeProvider)
                ' CodigoEscola is VARCHAR(255), so a code keeps leading zeros: '0123' stays
                ' '0123', while in an INT column it would become 123. The school's name is stored
                ' as text next to the code, so the row still reads correctly if the school is
                ' absent from other tables.
                Case "M_MatriculaTransferida"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaTransferida INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Matricula INT NULL, " & _
                                               "FK_TipologiaEscolaMISI INT NULL, " & _
                                               "CodigoEscola VARCHAR(255) NULL, " & _
                                               "NomeEscola VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Rows record a corrective measure per enrolment and curricular matrix entry.
                ' Modalidade and Avaliacao are free VARCHAR(255) text, and Data is a DATETIME, so
                ' two measures on the same day are told apart only by their identity keys.
                Case "M_EstatutoAlunoMedidasCorrectivas"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EstatutoAlunoMedidasCorrectivas INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Matricula INT NULL, " & _
                                               "FK_MatrizCurricular INT NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Modalidade VARCHAR(255) NULL, " & _
                                               "Avaliacao VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table repeats the corrective-measure columns and adds two INT counts,
                ' FaltasJustificadasRecupera and FaltasInJustificadasRecupera. No check keeps them
                ' non-negative, and nothing ties them to actual absence rows.
                Case "M_EstatutoAlunoProvasRecuperacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EstatutoAlunoProvasRecuperacao INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Matricula INT NULL, " & _
                                               "FK_MatrizCurricular INT NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Modalidade VARCHAR(255) NULL, " & _
                                               "Avaliacao VARCHAR(255) NULL, " & _
                                               "FaltasJustificadasRecupera INT NULL, " & _
                                               "FaltasInJustificadasRecupera INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' D_EscolaCaracterizacaoMISI holds one school's licensing data. It has three
                ' DATETIME dates, alvara and definitive-authorisation codes as VARCHAR(50), and
                ' LotacaoTurmas as INT. No unique key on FK_Escola stops a second row for the same
                ' school, so a reader expecting one row per school may find two.
                Case "D_EscolaCaracterizacaoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaCaracterizacaoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "TipoEntidade INT NULL, " & _
                                               "DesignacaoEntidade VARCHAR(255) NULL, " & _
                                               "DataAutProvisoria DATETIME NULL, " & _
                                               "Alvara VARCHAR(50) NULL, " & _
                                               "DataEmissaoAlvara DATETIME NULL, " & _
                                               "AutorDefinitiva VARCHAR(50) NULL, " & _
                                               "DataEmissaoDefenitiva DATETIME NULL, " & _
                                               "LotacaoTurmas INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Contrato is an INT per school. Nothing here links it to D_TipoContratoMEMISI, so
                ' any integer is accepted, including values that match no CodME there.
                Case "D_EscolaContratoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaContratoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Contrato INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Autonomy is stored per school and per NivelEnsino, an INT, with the autonomy
                ' text and its DATETIME. D_EscolaParalelismoMISI below has the same shape with
                ' Paralelismo in place of Autonomia.
                Case "D_EscolaAutonomiaMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaAutonomiaMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Autonomia VARCHAR(50) NULL, " & _
                                               "NivelEnsino INT NULL, " & _
                                               "DataAutonomia DATETIME NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' As in D_EscolaAutonomiaMISI, NivelEnsino is an unchecked INT. A school can
                ' therefore have several rows for the same level, each with its own
                ' DataParalelismo.
                Case "D_EscolaParalelismoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaParalelismoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Paralelismo VARCHAR(50) NULL, " & _
                                               "NivelEnsino INT NULL, " & _
                                               "DataParalelismo DATETIME NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each named element of a school's governing entity is one row under FK_Escola,
                ' holding a DesignacaoElemento of up to 255 characters. The space in "VARCHAR
                ' (255)" does not matter to T-SQL.
                Case "D_EscolaEntidadeElementosMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaEntidadeElementosMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "DesignacaoElemento VARCHAR (255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' AnoLectivoInteiro is INT and AnoLetivoTexto is VARCHAR(50). The two are written
                ' side by side, and nothing keeps them consistent. EnvioComSucesso is a BIT that
                ' may also be NULL. CaminhoGravouFicheiro and RelatorioEnvio are limited to 255
                ' characters, so a longer path or report is rejected.
                Case "D_ExportacaoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ExportacaoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoLectivoInteiro INT NULL, " & _
                                               "AnoLetivoTexto VARCHAR (50) NULL, " & _
                                               "AnoEconomico INT NULL, " & _
                                               "Momento INT NULL, " & _
                                               "NomeResponsavel VARCHAR(255) NULL, " & _
                                               "EmailResponsavel VARCHAR(255) NULL, " & _
                                               "TelefoneResponsavel VARCHAR(50) NULL, " & _
                                               "FaxResponsavel VARCHAR(50) NULL, " & _
                                               "EnvioComSucesso BIT NULL, " & _
                                               "CaminhoGravouFicheiro VARCHAR(255) NULL, " & _
                                               "RelatorioEnvio VARCHAR(255) NULL, " & _
                                               "DataEnvio DATETIME NULL, " & _
                                               "VersaoSoftware VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The key is PK_CentroRecursoEducativoMISI, singular, in a table whose name is
                ' plural. Area, CapacidadeAcolhimento and MediaUtentes are INT, so a fractional
                ' value such as 12.5 is truncated to 12 when SQL Server converts it for this
                ' table. Tipo is INT here, while D_AccoesFormacaoMISI stores its Tipo as text.
                Case "D_CentroRecursosEducativosMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_CentroRecursoEducativoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Tipo INT NULL, " & _
                                               "Designacao VARCHAR (255) NULL, " & _
                                               "Area INT NULL, " & _
                                               "CapacidadeAcolhimento INT NULL, " & _
                                               "MediaUtentes INT NULL, " & _
                                               "Funcionamento VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' DataInicio and DataFim are independent DATETIME columns, so nothing rejects an
                ' end date before the start date. Duracao is a whole-number INT, and Objectivos is
                ' limited to 255 characters.
                Case "D_AccoesFormacaoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_AccaoFormacaoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Tipo VARCHAR(50) NULL, " & _
                                               "DataInicio DATETIME NULL, " & _
                                               "DataFim DATETIME NULL, " & _
                                               "Designacao VARCHAR (255) NULL, " & _
                                               "Entidade VARCHAR(255) NULL, " & _
                                               "Duracao INT NULL, " & _
                                               "Objectivos VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table has the same date pair and text columns as D_AccoesFormacaoMISI but
                ' no Tipo, Entidade or Duracao. It keeps one row per school activity, with no
                ' uniqueness on Designacao.
                Case "D_ActividadesCurricularesMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ActividadeCurricularMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "DataInicio DATETIME NULL, " & _
                                               "DataFim DATETIME NULL, " & _
                                               "Designacao VARCHAR (255) NULL, " & _
                                               "Objectivos VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Every money column is FLOAT, a binary floating type. For example, 0.1 + 0.2 is
                ' stored as a value that is not exactly 0.3, so totals compared with = can differ
                ' in the last digits. CantinaPropria is the only BIT, and NumeroAlunos and
                ' AnoCivil are INT.
                Case "D_MapaApuramentoMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MapaApuramentoMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoCivil INT NULL, " & _
                                               "VencimentosAnual FLOAT NULL, " & _
                                               "VencimentosMes FLOAT NULL, " & _
                                               "SubRefeicaoAnual FLOAT NULL, " & _
                                               "SubRefeicaoMes FLOAT NULL, " & _
                                               "SegurancaSocial FLOAT NULL, " & _
                                               "CGASetDez FLOAT NULL, " & _
                                               "CGAJanAgo FLOAT NULL, " & _
                                               "Seguros FLOAT NULL, " & _
                                               "DespesasFunc FLOAT NULL, " & _
                                               "VencPsicologo FLOAT NULL, " & _
                                               "SegSocialPsicologo FLOAT NULL, " & _
                                               "SeguroPsicologo FLOAT NULL, " & _
                                               "CantinaPropria BIT NULL, " & _
                                               "VencCantina FLOAT NULL, " & _
                                               "SegSocialCantina FLOAT NULL, " & _
                                               "SeguroCantina FLOAT NULL, " & _
                                               "PrecoRefeicao FLOAT NULL, " & _
                                               "NumeroAlunos INT NULL, " & _
                                               "ValorGlobal FLOAT NULL, " & _
                                               "ValorContrato FLOAT NULL, " & _
                                               "ValorPago FLOAT NULL, " & _
                                               "ValorAditamento FLOAT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                ' The CriaCampo call after the fill is passed the literal provider name
                ' "SubSonicProvider" rather than NomeProvider. The C_Curso column request
                ' therefore names that provider even when this table was created through a
                ' different one.
                Case "D_CursosCEF_EFA_Prof_MEMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_CursoCEF_EFA_Prof_MEMISI INT IDENTITY PRIMARY KEY, " & _
                                               "CodigoMISI INT NULL, " & _
                                               "Descricao VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' This branch runs only in the call that creates D_CursosCEF_EFA_Prof_MEMISI,
                    ' so the C_Curso column below is added only then. VersaoWeb is passed on to
                    ' the fill.
                    Actualizacoes_MISI.PreencheTabelaCursosCEF_EFA_Prof(NomeProvider, VersaoWeb)
                    'Cria campo código MISI
                    CriaCampo("Cod_ME", "C_Curso", "INT NULL", "SubSonicProvider")
                ' Each row holds three INT counts, EnsinoBasico, EnsinoSecundario and
                ' EnsinoRecorrente, for one school and AnoLectivo. No key stops a second row for
                ' the same school and year, so a reader that sums rows would count that year
                ' twice.
                Case "D_TotalTurmasMISI"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_TotalTurmasMISI INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "EnsinoBasico INT NULL, " & _
                                               "EnsinoSecundario INT NULL, " & _
                                               "EnsinoRecorrente INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' M_RegistoDisciplinar carries FK_MotivoDisciplinar and FK_PenaDisciplinar, named
                ' after the two lookup tables created in the next branches. It also has DATETIME
                ' columns for the event and the penalty and a free-text NumProcessoDisciplinar.
                ' Observacoes is TEXT.
                Case "M_RegistoDisciplinar"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_RegistoDisciplinar INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "FK_Aluno INT NULL, " & _
                                                    "FK_Turma INT NULL, " & _
                                                    "FK_Matricula INT NULL, " & _
                                                    "DataOcorrencia DATETIME NULL, " & _
                                                    "FK_MotivoDisciplinar INT NULL, " & _
                                                    "NumProcessoDisciplinar VARCHAR(255) NULL, " & _
                                                    "FK_PenaDisciplinar INT NULL, " & _
                                                    "DataPena DATETIME NULL, " & _
                                                    "Observacoes TEXT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' D_MotivoDisciplinar and D_PenaDisciplinar are created empty. Each row has a text
                ' Codigo and an FK_Escola, so every school keeps its own list, and nothing stops
                ' two rows with the same Codigo.
                Case "D_MotivoDisciplinar"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_MotivoDisciplinar INT IDENTITY PRIMARY KEY, " & _
                                                    "Codigo VARCHAR(50) NULL, " & _
                                                    "Descricao VARCHAR(255) NULL, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Same shape as D_MotivoDisciplinar: a VARCHAR(50) Codigo, a Descricao and
                ' FK_Escola, with no default rows.
                Case "D_PenaDisciplinar"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_PenaDisciplinar INT IDENTITY PRIMARY KEY, " & _
                                                    "Codigo VARCHAR(50) NULL, " & _
                                                    "Descricao VARCHAR(255) NULL, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_VersaoWeb"
                    ' Unlike D_Versao, this table gets no default row here.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_VersaoWeb INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Escola INT NULL, " & _
                                                     "Versao VARCHAR(50) NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Documento is IMAGE, which holds binary data up to 2,147,483,647 bytes.
                ' NomeFicheiro keeps the file name separately, since the bytes carry no name.
                ' Descricao allows 500 characters, wider than most descriptions in this method.
                Case "DocumentosSumariosProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_DocumentoSumarioProfissional INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Sumario INT NULL, " & _
                                                     "NomeFicheiro VARCHAR(255) NULL, " & _
                                                     "Descricao VARCHAR(500) NULL, " & _
                                                     "Documento IMAGE NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' One row holds four IMAGE logos for a school and a BIT LogotipoEscolaDireita.
                ' Every logo column is nullable, so a school can store some logos and leave others
                ' empty.
                Case "LogotiposRelatoriosProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                     "(PK_LogotipoRelatorioProfissional INT IDENTITY PRIMARY KEY, " & _
                                                     "FK_Escola INT NULL, " & _
                                                     "LogotipoEscola IMAGE NULL, " & _
                                                     "LogotipoMinisterio IMAGE NULL, " & _
                                                     "LogotipoMinisterioTrabalho IMAGE NULL, " & _
                                                     "LogotipoFundoSocialEuropeu IMAGE NULL, " & _
                                                     "LogotipoEscolaDireita BIT NULL, " & _
                                                     "CreatedOn DATETIME NULL, " & _
                                                     "CreatedBy VARCHAR(50) NULL, " & _
                                                     "ModifiedOn DATETIME NULL, " & _
                                                     "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Login and NomeUtilizador here are VARCHAR(255), at least as wide as their
                ' RM_Utilizador counterparts, which are 100 and 255. A value copied from there
                ' therefore always fits. Perfis is VARCHAR(50) text rather than a key, so a long
                ' list of profile names beyond 50 characters is rejected.
                Case "RM_UtilizadoresApagados"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_UtilizadorApagado INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "Perfis VARCHAR(50) NULL, " & _
                                               "NomeUtilizador VARCHAR(255) NULL, " & _
                                               "Login VARCHAR(255) NULL, " & _
                                               "Password VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Licenca is TEXT, so it has no length limit short of the TEXT maximum and cannot
                ' be compared with =. D_LicencaWeb below has the same layout under a different key
                ' name.
                Case "D_Licenca"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_Licenca INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "Licenca TEXT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' D_RegulamentoFCT and D_RegulamentoPAP below share one layout: per-school clauses
                ' with a text Clausula, a Titulo and a TEXT Descricao. Clausula sorts
                ' alphabetically, as in the contract tables.
                Case "D_RegulamentoFCT"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_RegulamentoFCT INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "Clausula VARCHAR(255) NULL, " & _
                                                    "Titulo VARCHAR(255) NULL, " & _
                                                    "Descricao TEXT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table repeats the D_RegulamentoFCT layout for PAP. It is created empty, and
                ' rows for each school are left to other code.
                Case "D_RegulamentoPAP"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_RegulamentoPAP INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_Escola INT NULL, " & _
                                                    "Clausula VARCHAR(255) NULL, " & _
                                                    "Titulo VARCHAR(255) NULL, " & _
                                                    "Descricao TEXT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table has the same layout as M_EquipaPedagogicaActas, except that FK_Curso
                ' replaces FK_Turma and a BIT ActaBloqueada is added. ActaBloqueada also allows
                ' NULL, so code that tests it has to decide how to treat a minute whose flag was
                ' never set.
                Case "M_ActasDireccaoCurso"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_ActaDireccaoCurso INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_Curso INT NULL, " & _
                                                    "Data DATETIME NULL, " & _
                                                    "Hora VARCHAR(10) NULL, " & _
                                                    "FK_Presidente INT NULL, " & _
                                                    "FK_Secretario INT NULL, " & _
                                                    "Acta Text NULL, " & _
                                                    "ActaBloqueada BIT NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Agenda items for a course-direction minute are linked by FK_ActaDireccaoCurso,
                ' which is singular while the parent table's name is plural. No column orders the
                ' items beyond the identity key.
                Case "M_ActasDireccaoCursoOrdemTrabalhos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_ActaDireccaoCursoOrdemTrabalhos INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_ActaDireccaoCurso INT NULL, " & _
                                                    "OrdemTrabalhos VARCHAR(255) NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' As in M_EquipaPedagogicaActasOutrosElementos, extra participants are stored by
                ' name and subject as text, not as keys.
                Case "M_ActasDireccaoCursoOutrosElementos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                    "(PK_ActaDireccaoCursoOutrosElementos INT IDENTITY PRIMARY KEY, " & _
                                                    "FK_ActaDireccaoCurso INT NULL, " & _
                                                    "Disciplina VARCHAR(255) NULL, " & _
                                                    "Professor VARCHAR(255) NULL, " & _
                                                    "CreatedOn DATETIME NULL, " & _
                                                    "CreatedBy VARCHAR(50) NULL, " & _
                                                    "ModifiedOn DATETIME NULL, " & _
                                                    "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_Protocolos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Protocolo INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Empresa INT NULL, " & _
                                               "Protocolo VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The protocol rows are written once, right after the table is created.
                    BriteRix.Actualizacoes_Funcoes2.CriaProtocolos(NomeProvider)
                ' Each row records FLOAT Horas for one FCT enrolment on one Data. Two rows for the
                ' same day are allowed, so a per-day total has to sum them.
                Case "M_MatriculaAlunoAssiduidadeFCT"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaAlunoAssiduidadeFCT INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaAlunoFCT INT NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Horas FLOAT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Inicio and Termo are independent DATETIME columns, so a schedule whose Termo
                ' precedes its Inicio is accepted. NumeroHorario is an unchecked INT, so two
                ' schedules of the same turma can share a number.
                Case "H_HorarioTurma"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_HorarioTurma INT IDENTITY PRIMARY KEY, " & _
                                               "NumeroHorario INT NULL, " & _
                                               "Inicio DATETIME NULL, " & _
                                               "Termo DATETIME NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' DiaSemana is an INT with no check, so 0, 8 or any other integer is stored as
                ' given. The weekday numbering is whatever the code writing these rows uses.
                Case "H_Horario"
                    ' Each row ties a time slot and a weekday to one H_HorarioTurma row by number
                    ' only, with no constraint.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Horario INT IDENTITY PRIMARY KEY, " & _
                                               "FK_HorarioTurma INT NULL, " & _
                                               "FK_Tempo INT NULL, " & _
                                               "DiaSemana INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row places one curricular matrix entry in one H_Horario slot, with an
                ' optional FK_Sala named after H_Sala. Activa is a nullable BIT, so a slot can be
                ' active, inactive or unset.
                Case "H_HorarioDisciplina"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_HorarioDisciplina INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Horario INT NULL, " & _
                                               "FK_MatrizCurricular INT NULL, " & _
                                               "Activa BIT NULL, " & _
                                               "FK_Sala INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' H_Sala holds a room name of up to 100 characters and an Abreviatura of up to 50.
                ' H_HorarioDisciplina and H_HorarioDatas carry FK_Sala columns named after this
                ' table's key.
                Case "H_Sala"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Sala INT IDENTITY PRIMARY KEY, " & _
                                               "Sala VARCHAR(100) NULL, " & _
                                               "Abreviatura VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' CargaHoraria is FLOAT per teacher, turma, subject and FK_OfertaTurno
                ' combination. No unique key covers that combination, so two rows can give the
                ' same teacher two loads for the same subject in the same turma.
                Case "P_ProfessorCargaHoraria"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ProfessorCargaHoraria INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Professor INT NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "FK_OfertaTurno INT NULL, " & _
                                               "CargaHoraria FLOAT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table keeps the identifying values of a deleted absence: the absence line
                ' key, the time-slot and type keys, the Tempo number, the enrolment line and the
                ' DataFalta. TipoPrograma is free text of up to 255 characters.
                Case "D_ApagouFaltaAluno"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ApagouFaltaAluno INT IDENTITY PRIMARY KEY, " & _
                                               "FK_LinhaMatriculaFalta INT NULL, " & _
                                               "FK_TempoTipoFalta INT NULL, " & _
                                               "FK_TipoFalta INT NULL, " & _
                                               "Tempo INT NULL, " & _
                                               "FK_LinhaMatricula INT NULL, " & _
                                               "DataFalta DATETIME NULL, " & _
                                               "TipoPrograma VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Ano is INT but AnoLectivo is VARCHAR(50) here, while AnoLectivo is INT in most
                ' other tables. Comparing this column with an INT makes SQL Server convert the
                ' text to INT, and a value containing a slash cannot convert, so the comparison
                ' raises an error. Activo is a nullable BIT.
                Case "D_EpocasRecuperacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EpocaRecuperacao INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Ano INT NULL, " & _
                                               "AnoLectivo VARCHAR(50) NULL, " & _
                                               "NomeEpoca VARCHAR(255) NULL, " & _
                                               "Activo BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The recovery-period rows are written once, right after the table is created.
                    BriteRix.Actualizacoes_Funcoes2.CriaRegistosEpocaRecuperacao(NomeProvider)
                ' Each exam sitting is one row under FK_EpocaRecuperacao, with a DATETIME
                ' DataProva and a separate VARCHAR(50) HoraProva. Sorting by HoraProva is a text
                ' sort, the same as Hora in the minutes tables.
                Case "D_CalendarioEpocaRecuperacao"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_CalendarioEpocaRecuperacao INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EpocaRecuperacao INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "FK_Modulo INT NULL, " & _
                                               "DataProva DATETIME NULL, " & _
                                               "HoraProva VARCHAR(50) NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' CodigoENES is VARCHAR(50), so codes keep leading zeros and letters. Each row
                ' links one course to one code, and nothing prevents two codes for the same
                ' FK_Curso.
                Case "D_CursosENES"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_CursoENES INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Curso INT NULL, " & _
                                               "CodigoENES VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The ENES course rows are written once, right after the table is created.
                    Actualizacoes_MISI.ColocaRegistosCursosENES(NomeProvider)
                ' D_LicencaWeb repeats the D_Licenca layout under the key PK_LicencaWeb. The two
                ' tables are created by separate calls, so one can exist without the other.
                Case "D_LicencaWeb"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_LicencaWeb INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "Licenca TEXT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each PAP enrolment can have any number of jury minutes, held as TEXT under
                ' FK_MatriculaAlunoPAP.
                Case "M_MatriculaAlunoPAPJuriActa"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaAlunoPAPJuriActa INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaAlunoPAP INT NULL, " & _
                                               "Acta TEXT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Documents for a student are stored as IMAGE bytes with their own DataDocumento,
                ' Entidade and Assunto. Assunto allows 500 characters, and NomeFicheiro allows
                ' 255.
                Case "DocumentosAlunos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_DocumentoAluno INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "DataDocumento DATETIME NULL, " & _
                                               "Entidade VARCHAR(255) NULL, " & _
                                               "Assunto VARCHAR(500) NULL, " & _
                                               "Documento IMAGE NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' IPParte_I_II_III is text, while the start and end of the fourth part are INT, so
                ' a range is one text prefix plus a numeric span. IPFixo is a nullable BIT.
                Case "D_GamaIPs"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_GamaIP INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "IPParte_I_II_III VARCHAR(50) NULL, " & _
                                               "IPParte_IV_Inicio INT NULL, " & _
                                               "IPParte_IV_Fim INT NULL, " & _
                                               "IPFixo BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    iSQLInsere = "INSERT INTO D_GamaIPs (FK_Escola, IPParte_I_II_III, IPParte_IV_Inicio, IPParte_IV_Fim, IPFixo, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES " & _
                                 "(1, '127.0.0', 0, 255, 1, GETDATE(), 'INOVAR-MIRETEC', GETDATE(), 'INOVAR-MIRETEC')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "H_HorarioDatas"
                    ' Four columns are NOT NULL DEFAULT 0. An insert that leaves one of them out
                    ' stores 0, and an insert that passes an explicit NULL for one of them is
                    ' rejected.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_HorarioDatas INT IDENTITY PRIMARY KEY, " & _
                                               "Data DATETIME NULL, " & _
                                               "TempoLectivo INT NOT NULL DEFAULT 0, " & _
                                               "FK_OfertaTurno INT NOT NULL DEFAULT 0, " & _
                                               "FK_Sala INT NOT NULL DEFAULT 0, " & _
                                               "FK_Turma INT NOT NULL DEFAULT 0, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    ' The copy runs only in the call that creates H_HorarioDatas, so it happens
                    ' once. The source of the copy must already exist at this point.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                    'Copia Horários para nova tabela
                    BriteRix.Actualizacoes_Funcoes3.CopiaHorariosParaNovaTabela(NomeProvider)

                ' EnderecoIP is VARCHAR(50). The longest text form of an IPv6 address is 45
                ' characters, so both IPv4 and IPv6 addresses fit. DataSaida is nullable, so an
                ' entry whose exit was never recorded keeps NULL there.
                Case "D_ControloAcessos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ControloAcesso INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "TipoUtilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(50) NULL, " & _
                                               "DataEntrada DATETIME NULL, " & _
                                               "DataSaida DATETIME NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Eleven columns end in Inicial, from FK_ProfessorInicial to HoraFimInicial, and
                ' each is followed later by a same-named column without the suffix, so one row
                ' holds a summary's first and later values side by side. The text column is
                ' Descricao here, not DescricaoSumario as in P_ProfessorSumario. FK_Utilizador,
                ' TipoUtilizador and EnderecoIP follow.
                Case "P_ProfessorSumarioLog"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ProfessorSumarioLog INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Sumario INT NULL, " & _
                                               "FK_ProfessorInicial INT NULL, " & _
                                               "DataSumarioInicial DATETIME NULL, " & _
                                               "FK_TempoLectivoInicial INT NULL, " & _
                                               "FK_TurmaInicial INT NULL, " & _
                                               "FK_OfertaTurnoInicial INT NULL, " & _
                                               "FK_DisciplinaInicial INT NULL, " & _
                                               "NumeroSumarioInicial INT NULL, " & _
                                               "DescricaoInicial Text NULL, " & _
                                               "FK_DistribuicaoModuloInicial INT NULL, " & _
                                               "HoraInicioInicial VARCHAR(50) NULL, " & _
                                               "HoraFimInicial VARCHAR(50) NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "DataSumario DATETIME NULL, " & _
                                               "FK_TempoLectivo INT NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "FK_OfertaTurno INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "NumeroSumario INT NULL, " & _
                                               "Descricao Text NULL, " & _
                                               "FK_DistribuicaoModulo INT NULL, " & _
                                               "HoraInicio VARCHAR(50) NULL, " & _
                                               "HoraFim VARCHAR(50) NULL, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "TipoUtilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' P_ProfessorSumarioApagado keeps the eleven summary columns without the Inicial
                ' suffix, in the same order as in P_ProfessorSumarioLog, plus FK_Sumario and the
                ' FK_Utilizador, TipoUtilizador and EnderecoIP triple.
                Case "P_ProfessorSumarioApagado"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ProfessorSumarioApagado INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Sumario INT NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "DataSumario DATETIME NULL, " & _
                                               "FK_TempoLectivo INT NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "FK_OfertaTurno INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "NumeroSumario INT NULL, " & _
                                               "Descricao Text NULL, " & _
                                               "FK_DistribuicaoModulo INT NULL, " & _
                                               "HoraInicio VARCHAR(50) NULL, " & _
                                               "HoraFim VARCHAR(50) NULL, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "TipoUtilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' NIFProfessor is INT here, so a nine-digit value fits but loses a leading zero.
                ' P_NotificacaoProfessor stores its NIFProfessor as VARCHAR(100), which keeps the
                ' zero. TextoEmail is TEXT, and EnvioComSucesso is a nullable BIT.
                Case "E_EmailEnviado"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EmailEnviado INT IDENTITY PRIMARY KEY, " & _
                                               "Programa VARCHAR(50) NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "NIFProfessor INT NULL, " & _
                                               "DataEnvio DATETIME NULL, " & _
                                               "EmailDe VARCHAR(255) NULL, " & _
                                               "EmailPara VARCHAR(255) NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "TextoEmail TEXT NULL, " & _
                                               "NomeDestinatario VARCHAR(255) NULL, " & _
                                               "EnvioComSucesso BIT NULL, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "TipoUtilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' E_EmailApagado has every E_EmailEnviado column in the same order, with
                ' FK_EmailEnviado in front. It adds Anexos as a VARCHAR(255) text rather than rows
                ' of attachments, and a second user, type and IP triple for the deletion.
                Case "E_EmailApagado"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EmailApagado INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EmailEnviado INT NULL, " & _
                                               "Programa VARCHAR(50) NULL, " & _
                                               "FK_Turma INT NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "NIFProfessor INT NULL, " & _
                                               "DataEnvio DATETIME NULL, " & _
                                               "EmailDe VARCHAR(255) NULL, " & _
                                               "EmailPara VARCHAR(255) NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "TextoEmail TEXT NULL, " & _
                                               "NomeDestinatario VARCHAR(255) NULL, " & _
                                               "EnvioComSucesso BIT NULL, " & _
                                               "Anexos VARCHAR(255) NULL, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "TipoUtilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(50) NULL, " & _
                                               "FK_UtilizadorApagou INT NULL, " & _
                                               "TipoUtilizadorApagou VARCHAR(255) NULL, " & _
                                               "EnderecoIPApagou VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Attachments are one row per file under FK_EmailEnviado, with the bytes in an
                ' IMAGE column. An email with three attachments has three rows, and the file name
                ' lives in NomeAnexo.
                Case "EmailEnviadoAnexos"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EmailEnviadoAnexo INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EmailEnviado INT NULL, " & _
                                               "NomeAnexo VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Sender and recipient each have two INT key columns, one ending in Alunos and one
                ' in Profissional, plus a VARCHAR(100) NIF. Apagado and ApagadoDestinatario are
                ' separate nullable BIT flags, so setting one leaves the other unchanged.
                Case "P_NotificacaoProfessor"
                    ' VARCHAR(8000) is the largest length SQL Server allows for VARCHAR without
                    ' MAX.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_NotificacaoProfessor INT IDENTITY PRIMARY KEY, " & _
                                               "FK_ProfessorAlunos INT NULL, " & _
                                               "FK_ProfessorProfissional INT NULL, " & _
                                               "NIFProfessor VARCHAR(100) NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Assunto VARCHAR(8000) NULL, " & _
                                               "Notificacao VARCHAR(8000) NULL, " & _
                                               "FK_ProfessorDestinatarioAlunos INT NULL, " & _
                                               "FK_ProfessorDestinatarioProfissional INT NULL, " & _
                                               "NIFProfessorDestinatario VARCHAR(100) NULL, " & _
                                               "Hora VARCHAR(50) NULL, " & _
                                               "Apagado BIT NULL, " & _
                                               "ApagadoDestinatario BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "P_NotificacaoApagadaProfessorLog"
                    ' This table has CreatedOn and CreatedBy but no ModifiedOn or ModifiedBy, so
                    ' inserts into it must not name those columns.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_NotificacaoApagadaProfessorLog INT IDENTITY PRIMARY KEY, " & _
                                               "Utilizador VARCHAR(250) NULL, " & _
                                               "IP VARCHAR(100) NULL, " & _
                                               "FK_NotificacaoProfessor INT NULL, " & _
                                               "FK_ProfessorAlunos INT NULL, " & _
                                               "FK_ProfessorProfissional INT NULL, " & _
                                               "NIFProfessor VARCHAR(100) NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Assunto VARCHAR(8000) NULL, " & _
                                               "Notificacao VARCHAR(8000) NULL, " & _
                                               "FK_ProfessorDestinatarioAlunos INT NULL, " & _
                                               "FK_ProfessorDestinatarioProfissional INT NULL, " & _
                                               "NIFProfessorDestinatario VARCHAR(100) NULL, " & _
                                               "Hora VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each attachment of a notification is one row under FK_NotificacaoProfessor, with
                ' its bytes in IMAGE and its name in NomeAnexo. This is the same layout as
                ' EmailEnviadoAnexos.
                Case "AnexosNotificacoesProfessores"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_AnexosNotificacoesProfessores INT IDENTITY PRIMARY KEY, " & _
                                               "FK_NotificacaoProfessor INT NULL, " & _
                                               "NomeAnexo VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_InteracaoSIGELOG"
                    ' This table has no audit columns. Utilizador and EnderecoIP are its only
                    ' record of who acted.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_InteracaoSIGELOG INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Turma INT NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "Tipo VARCHAR(255) NULL, " & _
                                               "DataInteracao DATETIME NULL, " & _
                                               "Utilizador VARCHAR(255) NULL, " & _
                                               "EnderecoIP VARCHAR(255) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each PAP milestone is a row per school and AnoLectivo with a Fase, an Actividade
                ' and a DATETIME DataLimite. No column orders the milestones except DataLimite and
                ' the identity key.
                Case "D_CronogramaPAP"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_CronogramaPAP INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "Fase VARCHAR(255) NULL, " & _
                                               "Actividade VARCHAR(255) NULL, " & _
                                               "DataLimite DATETIME NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "P_GrupoAulasConjuntas"
                    ' FK_OfertaTurnoProfessor and Grupo are NOT NULL with no default, so every
                    ' insert has to supply both.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_GrupoAulasConjuntas INT IDENTITY PRIMARY KEY, " & _
                                               "FK_OfertaTurnoProfessor INT NOT NULL, " & _
                                               "Grupo INT NOT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_Profissao_MISI_Apagada"
                    ' This table has no audit columns, unlike most of the tables here.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ProfissaoMISIApagada INT IDENTITY PRIMARY KEY, " & _
                                               "FK_ProfissaoMISI INT NULL, " & _
                                               "FK_ProfissaoMISIValido INT NULL, " & _
                                               "CodProf VARCHAR(50) NULL, " & _
                                               "Profissao VARCHAR(255) NULL, " & _
                                               "Classe_id VARCHAR(50) NULL, " & _
                                               "IDDordazoN INT NULL, " & _
                                               "IDDordazoT VARCHAR(50) NULL)"
                    ' The D_Profissao_MISI_Apagada table exists before
                    ' RectificaProfissoesDuplicadas is called. IDDordazoN is INT, and IDDordazoT
                    ' is a VARCHAR(50).
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    'Coloca alunos com ligação a profissões MISI duplicadas na nova versão
                    Actualizacoes_MISI.RectificaProfissoesDuplicadas(NomeProvider)
                ' This log keeps three old and three new turmas and three old and three new
                ' enrolments as INT columns, twelve in all, with EnderecoIP and the audit columns.
                ' Nothing requires the Nova columns to differ from the Antiga ones.
                Case "D_MatriculasRecuperadasLOG"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaRecuperadaLOG INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "TipoLOG VARCHAR(255) NULL, " & _
                                               "FK_Turma1Antiga INT NULL, " & _
                                               "FK_Turma2Antiga INT NULL, " & _
                                               "FK_Turma3Antiga INT NULL, " & _
                                               "FK_Turma1Nova INT NULL, " & _
                                               "FK_Turma2Nova INT NULL, " & _
                                               "FK_Turma3Nova INT NULL, " & _
                                               "FK_Matricula1Antiga INT NULL, " & _
                                               "FK_Matricula2Antiga INT NULL, " & _
                                               "FK_Matricula3Antiga INT NULL, " & _
                                               "FK_Matricula1Nova INT NULL, " & _
                                               "FK_Matricula2Nova INT NULL, " & _
                                               "FK_Matricula3Nova INT NULL, " & _
                                               "EnderecoIP VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row under FK_MatriculaRecuperadaLOG records one subject and module, with
                ' Antiga and Nova versions of the enrolment line, situation, date and
                ' classification, and of the module line, mark and date. ClassificacaoAntiga,
                ' ClassificacaoNova, NotaAntiga and NotaNova are FLOAT.
                Case "D_MatriculasRecuperadasLinhaMatricLOG"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaRecuperadaLinhaMatricLOG INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaRecuperadaLOG INT NULL, " & _
                                               "FK_MatrizCurricular INT NULL, " & _
                                               "Disciplina VARCHAR(255) NULL, " & _
                                               "FK_LinhaMatriculaAntiga INT NULL, " & _
                                               "FK_SituacaoAntiga INT NULL, " & _
                                               "DataSituacaoAntiga DATETIME NULL, " & _
                                               "ClassificacaoAntiga FLOAT NULL, " & _
                                               "FK_LinhaMatriculaNova INT NULL, " & _
                                               "FK_SituacaoNova INT NULL, " & _
                                               "DataSituacaoNova DATETIME NULL, " & _
                                               "ClassificacaoNova FLOAT NULL, " & _
                                               "FK_ModuloCurricular INT NULL, " & _
                                               "NomeModulo VARCHAR(255) NULL, "
                    ' The previous piece ended with "NULL, ", so this piece begins directly with a
                    ' column.
                    iSQLInsere = iSQLInsere & "FK_LinhaMatriculaModuloAntiga INT NULL, " & _
                                 "NotaAntiga FLOAT NULL, " & _
                                 "DataNotaAntiga DATETIME NULL, " & _
                                 "FK_LinhaMatriculaModuloNova INT NULL, " & _
                                 "NotaNova FLOAT NULL, " & _
                                 "DataNotaNova DATETIME NULL, " & _
                                 "CreatedOn DATETIME NULL, " & _
                                 "CreatedBy VARCHAR(50) NULL, " & _
                                 "ModifiedOn DATETIME NULL, " & _
                                 "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row names a report and its print-bar label per school, with a nullable BIT
                ' MostrarRelatorio. Nothing prevents two rows for the same NomeRelatorio and
                ' school, so a reader may see two settings for one report.
                Case "D_ConfiguracaoImpressaoRelatorio"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_ConfiguracaoImpressaoRelatorio INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "NomeRelatorio VARCHAR(255) NULL, " & _
                                               "NomeBarraImpressao VARCHAR(255) NULL, " & _
                                               "MostrarRelatorio BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' A_FichaAlunoApoio holds four DATETIME stage columns: PropostoEm, AvaliadoEm,
                ' AceiteEm and TerminadoEm. Nothing enforces their order, so a row can be
                ' TerminadoEm before PropostoEm. EstadoFicha is free text of up to 100 characters,
                ' and AprovadoExecutivo is a nullable BIT.
                Case "A_FichaAlunoApoio"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_FichaAlunoApoio INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "FK_ProfessorApoio INT NULL, " & _
                                               "Grupo VARCHAR(150) NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "EstadoFicha VARCHAR(100) NULL, " & _
                                               "PropostoEm DATETIME NULL, " & _
                                               "AvaliadoEm DATETIME NULL, " & _
                                               "AceiteEm DATETIME NULL, " & _
                                               "JustifcacaoProfessor VARCHAR(255) NULL, " & _
                                               "JustifcacaoDirectorTurma VARCHAR(255) NULL, " & _
                                               "JustifcacaoExecutivo VARCHAR(255) NULL, " & _
                                               "TerminadoEm DATETIME NULL, " & _
                                               "AprovadoExecutivo BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "A_SumarioApoioIndividual"
                    ' The bracketed key name and the explicit NOT NULL give the same column as the
                    ' other tables. A PRIMARY KEY column is never null.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "([PK_SumarioApoioIndividual] INT IDENTITY NOT NULL PRIMARY KEY, " & _
                                               "DataSumario DATETIME NULL, " & _
                                               "FK_TempoLectivo INT NULL, " & _
                                               "NumeroSumario INT NULL, " & _
                                               "DescricaoSumario TEXT NULL, " & _
                                               "DataGravacao DATETIME NULL, " & _
                                               "Grupo VARCHAR(20) NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each absence row links a student, absence type, subject, time slot and DataFalta
                ' to one support summary through FK_SumarioApoio. That column name differs from
                ' the summary table's PK_SumarioApoioIndividual, so joins have to pair them
                ' explicitly.
                Case "A_SumarioFaltaApoioIndividual"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "([PK_SumarioFaltaApoioIndividual] INT IDENTITY NOT NULL PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "FK_TipoFalta INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "FK_TempoLectivo INT NULL, " & _
                                               "DataFalta DATETIME NULL, " & _
                                               "FK_SumarioApoio INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' CreatedBy is VARCHAR(100) here against 50 in A_SumarioApoioIndividual, so a
                ' CreatedBy value copied from there always fits. The column
                ' FK_SumarioApoioIndiviudal is spelled as shown, and any query must use that exact
                ' name.
                Case "A_SumarioApoioApagado"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "([PK_SumarioApoioApagado] INT IDENTITY NOT NULL PRIMARY KEY, " & _
                                               "FK_SumarioApoioIndiviudal INT NULL, " & _
                                               "DataSumario DATETIME NULL, " & _
                                               "FK_TempoLectivo INT NULL, " & _
                                               "NumeroSumario INT NULL, " & _
                                               "DescricaoSumario TEXT NULL, " & _
                                               "DataGravacao DATETIME NULL, " & _
                                               "Grupo VARCHAR(20) NULL, " & _
                                               "FK_Professor INT NULL, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row sets a SIGE3 normal step, as an INT ID and a VARCHAR(50) label, for one
                ' school and AnoLectivo. The mapping rows for individual steps hang off it in
                ' D_EquivEscalaoSIGE3Escaloes.
                Case "D_EquivEscalaoSIGE3"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EquivEscalaoSIGE3 INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "IDEscalaoNormalSIGE3 INT NULL, " & _
                                               "EscalaoNormalSIGE3 VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row maps one EscalaoInovar text value to a SIGE3 step ID and label under
                ' FK_EquivEscalaoSIGE3. No unique key stops the same EscalaoInovar from being
                ' mapped twice in one set.
                Case "D_EquivEscalaoSIGE3Escaloes"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EquivEscalaoSIGE3Escaloes INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EquivEscalaoSIGE3 INT NULL, " & _
                                               "EscalaoInovar VARCHAR(50) NULL, " & _
                                               "IDEscalaoSIGE3 INT NULL, " & _
                                               "EscalaoSIGE3 VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Files for a PAP enrolment are one row each, with the bytes in IMAGE, the name in
                ' NomeFicheiro and a dated Assunto. DossierFCT_AlunoProfissional below has the
                ' same layout keyed by FK_MatriculaAlunoFCT.
                Case "DossierPAP_AlunoProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_DossierPAPAlunoProfissional INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaAlunoPAP INT NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table repeats the PAP dossier layout for FCT enrolments. It is linked by
                ' FK_MatriculaAlunoFCT, the same column name used by M_MatriculaAlunoFCTEstagio
                ' and the other FCT tables.
                Case "DossierFCT_AlunoProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_DossierFCTAlunoProfissional INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaAlunoFCT INT NULL, " & _
                                               "Data DATETIME NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The last two columns, NumMinutosUmTempoLectivo FLOAT and Activa BIT, come after
                ' the audit columns. The INSERT below names all eleven non-key columns explicitly,
                ' so its values do not depend on column order. FK_EscolaSede is a plain INT like
                ' the other key-like columns.
                Case "D_EscolasAgrupamento"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EscolaAgrupamento INT IDENTITY PRIMARY KEY, " & _
                                               "CodigoEscola VARCHAR(50) NULL, " & _
                                               "CodigoEscolaMISI VARCHAR(50) NULL, " & _
                                               "NomeEscola VARCHAR(255) NULL, " & _
                                               "FK_Escola INT NULL, " & _
                                               "FK_EscolaSede INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL, " & _
                                               "NumMinutosUmTempoLectivo FLOAT NULL, " & _
                                               "Activa BIT NULL)"
                    ' The new table exists at this point, so if the query below fails, later calls
                    ' still return at the existence check, and the current school is never added.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)

                    'Adiciona registo da Escola actual
                    iSQLInsere = "SELECT D_EscolasMISI.Cod_Escola, D_EscolasMISI.Nome " & _
                                 "FROM D_Escola INNER JOIN  D_EscolasMISI ON D_Escola.FK_EscolaMISI = D_EscolasMISI.PK_EscolaMISI " & _
                                 "GROUP BY D_EscolasMISI.Cod_Escola, D_EscolasMISI.Nome "
                    ' This runs on the "SubsonicProvider" connection string, not on NomeProvider.
                    ' The inner join drops any D_Escola row that has no matching D_EscolasMISI
                    ' row. If nothing matches, the loop does not run and D_EscolasAgrupamento is
                    ' created with no rows.
                    Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubsonicProvider").DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    For Each dr As DataRow In dt.Rows
                        Dim CodigoEscola As String = ""
                        Dim NomeEscola As String = ""
                        ' A DBNull value would fail the CType to String, so a null column leaves
                        ' the empty string set just above.
                        If dr("Cod_Escola") IsNot DBNull.Value Then
                            ' CType on an Object converts through the Visual Basic runtime, so a
                            ' numeric Cod_Escola also works. For example, an Integer 1234 becomes
                            ' the string "1234". Only DBNull is screened out by the check above.
                            CodigoEscola = CType(dr("Cod_Escola"), String)
                        End If
                        If dr("Nome") IsNot DBNull.Value Then
                            NomeEscola = CType(dr("Nome"), String)
                        End If
                        ' The eleven listed columns pair with the eleven VALUES by position. For a
                        ' result row with code '1234' and name 'Escola X', the new row gets
                        ' CodigoEscola and CodigoEscolaMISI '1234', NomeEscola 'Escola X',
                        ' FK_Escola 1, FK_EscolaSede -1, two GETDATE() timestamps,
                        ' NumMinutosUmTempoLectivo 45 and Activa 1.
                        iSQLInsere = "INSERT INTO D_EscolasAgrupamento (CodigoEscola, CodigoEscolaMISI, NomeEscola, FK_Escola, FK_EscolaSede, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, NumMinutosUmTempoLectivo, Activa) "
                        ' The same Cod_Escola value fills both CodigoEscola and CodigoEscolaMISI.
                        ' Single quotes are doubled so a name with an apostrophe stays inside the
                        ' literal; for example, d'A becomes d''A. A null code or name arrives here
                        ' as an empty string.
                        iSQLInsere = iSQLInsere & "VALUES('" & CodigoEscola.Replace("'", "''") & "', '" & CodigoEscola.Replace("'", "''") & "', '" & NomeEscola.Replace("'", "''") & "', 1, -1, GETDATE(), 'INOVAR + AZ', GETDATE(), 'INOVAR + AZ', 45, 1)"
                        ' The SELECT above reads through the SubsonicProvider connection string,
                        ' while this INSERT goes through NomeProvider. When the two providers name
                        ' different databases, the school is read from one and written to the
                        ' other.
                        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                        ' Only the first row of the result is inserted. The query has no ORDER BY,
                        ' so when several code and name pairs come back, SQL Server does not fix
                        ' which one is first.
                        Exit For
                    Next
                ' Each student login is a row with a Login and a Password of up to 50 characters.
                ' No UNIQUE constraint covers Login or FK_Aluno, so two students can share a
                ' login, and one student can have several rows.
                Case "LoginDoAluno"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_LoginDoAluno INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "Login VARCHAR(50) NULL, " & _
                                               "Password VARCHAR(50) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The key is spelled PK_NumeroInternoEnes, with a different letter case from the
                ' table name. Codigo is text per FK_Aluno and AnoLectivo, and no key prevents a
                ' student from having two codes for the same year.
                Case "C_NumeroInternoENE"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_NumeroInternoEnes INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Aluno INT NULL, " & _
                                               "Codigo VARCHAR(50) NULL, " & _
                                               "AnoLectivo INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row ties a corrective measure, a recovery measure, a summary and an absence
                ' line with its time slot. The first column is spelled FK_MediaCorretiva as shown,
                ' and joins have to use that name.
                Case "M_EstatutoAlunoSumarioRecupera"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EstatutoAlunoSumarioRecupera INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MediaCorretiva INT NULL, " & _
                                               "FK_MedidaRecuperacao INT NULL, " & _
                                               "FK_Sumario INT NULL, " & _
                                               "FK_LinhaMatriculaFalta INT NULL, " & _
                                               "FK_TempoTipoFalta INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "_NomeBDProfissional"
                    ' This table has one nullable ID column, with no primary key and no identity,
                    ' so nothing stops duplicate or null rows.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(ID INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_Averbamento"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Averbamento INT IDENTITY PRIMARY KEY, " & _
                                               "CodigoInterno INT NULL, " & _
                                               "Abreviatura VARCHAR(50) NULL, " & _
                                               "Averbamento VARCHAR(100) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The four inserts are joined with semicolons and sent as one batch in a
                    ' single call. CodigoInterno is written explicitly from 1 to 4.
                    iSQLInsere = "INSERT INTO D_Averbamento (CodigoInterno, Abreviatura, Averbamento, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (1, 'TRAN', 'Transita', GETDATE(), 'INOVAR + AZ - 2012.93', GETDATE(), 'INOVAR + AZ - 2012.93'); "
                    iSQLInsere = iSQLInsere & "INSERT INTO D_Averbamento (CodigoInterno, Abreviatura, Averbamento, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (2, 'N/TRA', 'Não Transita', GETDATE(), 'INOVAR + AZ - 2012.93', GETDATE(), 'INOVAR + AZ - 2012.93'); "
                    iSQLInsere = iSQLInsere & "INSERT INTO D_Averbamento (CodigoInterno, Abreviatura, Averbamento, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (3, 'CONC', 'Concluiu', GETDATE(), 'INOVAR + AZ - 2012.93', GETDATE(), 'INOVAR + AZ - 2012.93'); "
                    iSQLInsere = iSQLInsere & "INSERT INTO D_Averbamento (CodigoInterno, Abreviatura, Averbamento, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (4, 'N/CONC', 'Não Concluiu', GETDATE(), 'INOVAR + AZ - 2012.93', GETDATE(), 'INOVAR + AZ - 2012.93'); "
                    ' The four INSERTs travel in one string, but no transaction wraps them. If a
                    ' later statement in the batch fails, rows from the earlier ones stay. The
                    ' longest Abreviatura, 'N/CONC', is six characters, well within VARCHAR(50).
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "D_Log"
                    ' Like the log table above, this one has no ModifiedOn or ModifiedBy. It adds
                    ' FK_RegistoTabelaOrigem instead.
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Log INT IDENTITY PRIMARY KEY, " & _
                                               "IP VARCHAR(50) NULL, " & _
                                               "Tipo VARCHAR(250) NULL, " & _
                                               "Descricao TEXT NULL, " & _
                                               "Ficheiro IMAGE NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "FK_RegistoTabelaOrigem INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' FicheiroAtasDTProfissional holds attached files for a pedagogical-team minute
                ' under FK_EquipaPedagogicaActas. FicheiroAtasDCProfissional below has the same
                ' layout for course-direction minutes.
                Case "FicheiroAtasDTProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_FicheiroAtasDTProfissional INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EquipaPedagogicaActas INT NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table repeats the previous layout but is linked by FK_ActaDireccaoCurso,
                ' matching the column name used by the course-direction agenda and participant
                ' tables.
                Case "FicheiroAtasDCProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_FicheiroAtasDCProfissional INT IDENTITY PRIMARY KEY, " & _
                                               "FK_ActaDireccaoCurso INT NULL, " & _
                                               "Assunto VARCHAR(255) NULL, " & _
                                               "NomeFicheiro VARCHAR(255) NULL, " & _
                                               "FicheiroAnexo IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' CodigoFSE is VARCHAR(50) text and FK_Misi is an INT, so each nationality row
                ' carries two external codes. Neither is unique, and the table starts empty until
                ' CriaRegistosNacionalidadeFSE is called below.
                Case "D_NacionalidadeFSE"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_NacionalidadeFSE INT IDENTITY PRIMARY KEY, " & _
                                               "CodigoFSE VARCHAR(50) NULL, " & _
                                               "Designacao VARCHAR(255) NULL, " & _
                                               "FK_Misi INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' The nationality rows are written once, right after the table is created.
                    Actualizacoes_Scripts.CriaRegistosNacionalidadeFSE(NomeProvider)
                ' As in M_ProvaRecuperacao, the key definition ends with a comma and no space,
                ' which T-SQL accepts. Tipo is an INT separate from PK_TipoSumario. The three
                ' default rows use 0, 1 and 2, while the identity keys in a new table are 1, 2 and
                ' 3, so Tipo 0 goes with PK_TipoSumario 1.
                Case "D_TipoSumario"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_TipoSumario INT IDENTITY PRIMARY KEY," & _
                                               "Tipo INT NULL, " & _
                                               "Descricao VARCHAR(100) NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(50) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(50) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' Three inserts are sent as one batch. Tipo is written explicitly as 0, 1 and
                    ' 2 and does not follow PK_TipoSumario.
                    iSQLInsere = "INSERT INTO D_TipoSumario (Tipo, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (0, 'Indeterminadoo', GETDATE(), 'INOVAR + AZ - 2012.169', GETDATE(), 'INOVAR + AZ - 2012.169'); "
                    iSQLInsere = iSQLInsere & "INSERT INTO D_TipoSumario (Tipo, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (1, 'Aula Teórica', GETDATE(), 'INOVAR + AZ - 2012.169', GETDATE(), 'INOVAR + AZ - 2012.169'); "
                    iSQLInsere = iSQLInsere & "INSERT INTO D_TipoSumario (Tipo, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (2, 'Aula Prática', GETDATE(), 'INOVAR + AZ - 2012.169', GETDATE(), 'INOVAR + AZ - 2012.169') "
                    ' The last statement in this batch has no semicolon. T-SQL treats semicolons
                    ' between these INSERTs as optional, so the batch reads the same either way.
                    ' No transaction wraps the three rows.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Mes is an INT with no check, so 13 or 0 is accepted, and nothing stops two rows
                ' for the same school, AnoLetivo and Mes. Bloqueado is a nullable BIT, and
                ' CreatedBy and ModifiedBy allow 100 characters.
                Case "D_EstatutoAlunoMesesBloqueados"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_EstatutoAlunoMesesBloqueados INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Escola INT NULL, " & _
                                               "AnoLetivo INT NULL, " & _
                                               "Mes INT NULL, " & _
                                               "Bloqueado BIT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' The three pieces define 16 columns. Unlike most tables here, the audit columns
                ' are not last: FK_Pessoal, ProfessorExternoEscola and NumID follow them. NumBI is
                ' INT, so it loses leading zeros, while NumID is varchar(255), in lowercase, which
                ' T-SQL treats as the same type. Apagado is a nullable BIT kept on the row.
                Case "D_Professor"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Professor INT IDENTITY PRIMARY KEY, " & _
                                               "Nome VARCHAR(255) NULL, " & _
                                               "NomeReduzido VARCHAR(50) NULL, "
                    ' The previous piece ended with "NULL, ", so this piece begins directly with a
                    ' column. Each of the three pieces must keep its trailing ", " except the
                    ' last.
                    iSQLInsere = iSQLInsere & "NumeroContribuinte VARCHAR(50) NULL, " & _
                                 "Email VARCHAR(255) NULL, " & _
                                 "Apagado BIT NULL, " & _
                                 "Telefone VARCHAR(50) NULL, " & _
                                 "NumBI INT NULL, " & _
                                 "FK_Escola INT NULL, "
                    ' This is the last piece, and it alone closes the column list with ")".
                    iSQLInsere = iSQLInsere & "CreatedOn DATETIME NULL, " & _
                                 "CreatedBy VARCHAR(50) NULL, " & _
                                 "ModifiedOn DATETIME NULL, " & _
                                 "ModifiedBy VARCHAR(50) NULL, " & _
                                 "FK_Pessoal INT NULL, " & _
                                 "ProfessorExternoEscola BIT NULL, " & _
                                 "NumID varchar(255) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This table stores user-to-professor pairs with no audit columns and no
                ' uniqueness. RM_Utilizador also has its own FK_Professor column, and nothing here
                ' keeps the two records of the same link in agreement.
                Case "D_LigacaoUtilizadorProfessor"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_LigacaoUtilizadorProfessor INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Utilizador INT NULL, " & _
                                               "FK_Professor INT NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                Case "M_MatriculaAlunoFCTEstagio"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_MatriculaAlunoFCTEstagio INT IDENTITY PRIMARY KEY, " & _
                                               "FK_MatriculaAlunoFCT INT NULL, " & _
                                               "FK_Empresa INT NULL, " & _
                                               "FK_Monitor INT NULL, " & _
                                               "FK_ProfessorOrientador INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                    ' This copies every existing M_MatriculaAlunoFCT row into the new table, one
                    ' row per enrolment, with PK_MatriculaAlunoFCT stored as FK_MatriculaAlunoFCT.
                    ' It runs only when the table is first created. Enrolments added later are not
                    ' copied by this method. M_MatriculaAlunoFCT must already exist. Otherwise the
                    ' insert fails, the new table stays empty, and later calls return at the
                    ' existence check without copying.
                    iSQLInsere = "INSERT INTO M_MatriculaAlunoFCTEstagio (FK_MatriculaAlunoFCT, FK_Empresa, FK_Monitor, FK_ProfessorOrientador, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                    ' GETDATE() in one statement is evaluated once per reference, so every copied
                    ' row receives the same CreatedOn and ModifiedOn. The whole INSERT ... SELECT
                    ' is a single statement, so either all rows are copied or none are. For
                    ' example, 40 source rows give 40 rows with keys 1 to 40 in a fresh table,
                    ' though without ORDER BY it is not fixed which source row gets which key.
                    iSQLInsere = iSQLInsere & "SELECT PK_MatriculaAlunoFCT, FK_Empresa, FK_Monitor, FK_ProfessorOrientador, GETDATE(), 'INOVAR + AZ - 2012.273', GETDATE(), 'INOVAR + AZ - 2012.273' "
                    iSQLInsere = iSQLInsere & "FROM M_MatriculaAlunoFCT "
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Designacao allows 1000 characters, the widest text column in this method apart
                ' from the 8000-character notification columns. Each domain belongs to a subject,
                ' a group and an AnoLetivo, and Ordem has no uniqueness.
                Case "D_Dominios"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_Dominios INT IDENTITY PRIMARY KEY, " & _
                                               "FK_Disciplina INT NULL, " & _
                                               "FK_Grupo INT NULL, " & _
                                               "AnoLetivo INT NULL, " & _
                                               "Designacao VARCHAR(1000) NULL, " & _
                                               "Abreviatura VARCHAR(100) NULL, " & _
                                               "Ordem INT NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Each row grades one domain, through FK_Dominio, for one module line with an INT
                ' Avaliacao. A fractional grade such as 3.5 is truncated to 3 when SQL Server
                ' converts it to INT. The type spelling Datetime is the same as DATETIME.
                Case "M_AvaliacaoAlunoDominio"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_AvaliacaoAlunoDominio INT IDENTITY PRIMARY KEY, " & _
                                               "FK_LinhaMatriculaModulo INT NULL, " & _
                                               "FK_Dominio INT NULL, " & _
                                               "Avaliacao INT NULL, " & _
                                               "Data Datetime NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' This branch names its statement isqlString instead of iSQLInsere, but it builds
                ' and passes the statement in the same way. CargaHorariaUnidade is FLOAT. Every
                ' code and level column is VARCHAR, so codes keep leading zeros.
                Case "C_Cursos_UFCD_Profissional"
                    Dim isqlString As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                                "(PK_Curso_UFCD_Profissional INT IDENTITY PRIMARY KEY, " & _
                                                "CodigoUFCD VARCHAR(50) NULL, " & _
                                                "UFCD VARCHAR(255) NULL, " & _
                                                "CargaHorariaUnidade FLOAT NULL, " & _
                                                "CodigoReferencia VARCHAR(50) NULL, " & _
                                                "CodigoArea VARCHAR(50) NULL, " & _
                                                "Area VARCHAR(255) NULL, " & _
                                                "Referencial VARCHAR(255) NULL, " & _
                                                "NivelQNQ VARCHAR(100) NULL, " & _
                                                "NivelQEQ VARCHAR(100) NULL, " & _
                                                "Componente VARCHAR(100) NULL, " & _
                                                "Sigla VARCHAR(100) NULL, " & _
                                                "CreatedOn DATETIME NULL, " & _
                                                "CreatedBy VARCHAR(100) NULL, " & _
                                                "ModifiedOn DATETIME NULL, " & _
                                                "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, isqlString, SQL.EmptyParam)

                ' Each row stores a report as IMAGE bytes for one recovery period through
                ' FK_EpocaRecuperacao. No file name column exists, so the bytes are the only
                ' content kept.
                Case "BlocosEpocaRecuperacaoProfissional"
                    Dim iSQLInsere As String = "CREATE TABLE [dbo].[" & NomeTabela & "] " & _
                                               "(PK_BlocoEpocaRecuperacaoProfissional INT IDENTITY PRIMARY KEY, " & _
                                               "FK_EpocaRecuperacao INT NULL, " & _
                                               "Relatorio IMAGE NULL, " & _
                                               "CreatedOn DATETIME NULL, " & _
                                               "CreatedBy VARCHAR(100) NULL, " & _
                                               "ModifiedOn DATETIME NULL, " & _
                                               "ModifiedBy VARCHAR(100) NULL)"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, iSQLInsere, SQL.EmptyParam)
                ' Names with no branch return here. The existence check above has already run for
                ' them.
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            ' With VersaoWeb True, the error goes to the update log under "Criar Tabela '<name>'".
            ' Otherwise it is shown in a message box, which waits for a user to close it. Either
            ' way, the exception stops here.
            If VersaoWeb = True Then
                ' Only ex.Message is passed on. The exception type, any inner exception and the
                ' stack trace are dropped, so the log line shows the table name and the message
                ' but not which statement of a multi-step branch failed.
                ActualizacaoService.EscreveLogErro("Criar Tabela '" & NomeTabela & "'", ex.Message)
            Else
                ' The same Catch serves the CREATE TABLE, the default inserts and the fill calls.
                ' The message alone therefore does not show whether the table was left created but
                ' empty, and a repeat call then returns at the existence check.
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
#End Region

End Class
