' Imports teachers from the default SubSonic database into the identification database and gives
' each one a login in a separate users database. Importa reads the key of the teaching-staff
' profile, then passes every selected teacher to InsereProfessor. InsereProfessor finds or creates
' the identification teacher record, then calls InsereProfessorUtilizador to reuse or create a
' user, attach the profile and write the user–teacher link. The connection fields are set only in
' Importa, so the private helpers must not run before it. Equivalencia collects source-user to
' new-user keys and is what Importa returns.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Ext
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic


Public Class ImpProfessoresProfissional
    ''' <summary>
    ''' cnnUtilizadores comes from the Importa argument, while cnnP and cnnI are the default
    ''' connection strings of two SubSonic providers.
    ''' </summary>
    Private cnnUtilizadores, cnnP, cnnI As String
    ''' <summary>
    ''' Maps PK_Utilizador in RM_Utilizador to PK_Utilizador in the users database. Item assignment
    ''' overwrites repeated keys, and entries persist across Importa calls on the same instance.
    ''' </summary>
    Private Equivalencia As Dictionary(Of Integer, Integer)

    Public Sub New()
        Equivalencia = New Dictionary(Of Integer, Integer)
    End Sub

    Public Function Importa(actualizar As Boolean, cnnUtilizadores As String) As Dictionary(Of Integer, Integer)
        Me.cnnUtilizadores = cnnUtilizadores
        cnnP = DataService.GetInstance("SubSonicProvider").DefaultConnectionString
        cnnI = DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString
        ' Picks the 'Pessoal Docente' profile of the 'InovarAlunos' application. GROUP BY
        ' collapses duplicate keys produced by the join.
        Dim consulta = "SELECT PerfilDaAplicacao.PK_PerfilDaAplicacao "
        consulta &= "FROM PerfilDaAplicacao INNER JOIN Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao "
        consulta &= "WHERE (Aplicacao.Nome = 'InovarAlunos') AND (PerfilDaAplicacao.Nome = 'Pessoal Docente') "
        consulta &= "GROUP BY PerfilDaAplicacao.PK_PerfilDaAplicacao"

        Dim dtPerfil = SQL.Q(cnnUtilizadores, consulta)
        ' Kept when no profile row is found, and then passed unchanged into every
        ' UtilizadorNoPerfil insert.
        Dim FKPerfilDocente As Integer = -18
        If dtPerfil.Rows.Count <> 0 Then FKPerfilDocente = dtPerfil.Rows(0).Try("PK_PerfilDaAplicacao", -18)
        ' Only non-deleted teachers with a non-blank taxpayer number are imported. Name order sets
        ' the processing order.
        Dim dtProfessores = SQL.Q(cnnP, "SELECT * FROM P_Professor WHERE (Apagado = 0) AND (NOT NumeroContribuinte IS NULL) AND (NumeroContribuinte <> '') ORDER BY Nome")
        Dim idProfProf As Integer
        Dim NIF As String
        Dim nome As String
        Dim nomeR As String
        Dim email As String
        Dim telefone As String
        Dim BI As String

        For Each r As DataRow In dtProfessores.Rows
            idProfProf = r.Try("PK_Professor", 0)
            NIF = r.Try("NumeroContribuinte", "")
            nome = r.Try("Nome", "")
            nomeR = r.Try("NomeReduzido", "")
            ' A missing email falls back to a placeholder address, which is stored on the new
            ' identification record.
            email = r.Try("Email", "no.email@nowhere.com")
            telefone = r.Try("Telefone", "")
            BI = r.Try("NumeroIdentificacao", "")

            InsereProfessor(idProfProf, nome, nomeR, NIF, email, telefone, BI, FKPerfilDocente)
        Next
        Return Equivalencia
    End Function

    ''' <summary>
    ''' Matches by taxpayer number first, falling back to the exact name. InsereProfessor reads a
    ''' result of 0 as not found.
    ''' </summary>
    Private Function VerificaDocenteJaExiste(NIF As String, nome As String) As Integer
        Dim docente = New DALIDENT.Professor(DALIDENT.Professor.Columns.NumeroContribuinte, NIF)
        If docente.IsNew Then docente = New DALIDENT.Professor(DALIDENT.Professor.Columns.Nome, nome)
        Return docente.Pk_Professor
    End Function

    Private Sub InsereProfessor(IDProf As Integer, Nome As String, NomeR As String, NIF As String, Email As String, Telefone As String, BI As String, FKPerfilDocente As Integer)
        Dim IDProfIdent = VerificaDocenteJaExiste(NIF, Nome)
        If IDProfIdent = 0 Then
            Dim novoDocente As New DALIDENT.Professor
            novoDocente.Nome = Nome
            novoDocente.NomeReduzido = NomeR
            novoDocente.NumeroContribuinte = NIF
            novoDocente.Email = Email
            novoDocente.Apagado = False
            novoDocente.Telefone = Telefone
            novoDocente.NumID = BI
            novoDocente.Fk_Escola = 1
            novoDocente.Save()
            ' The key is read after Save so the link rows point at the freshly created record.
            IDProfIdent = novoDocente.Pk_Professor
        End If
        ' Runs for both found and newly created teachers, so an already-imported teacher still
        ' gets its user and profile checked.
        InsereProfessorUtilizador(IDProf, IDProfIdent, FKPerfilDocente)
    End Sub

    Private Sub InsereProfessorUtilizador(IDProfessorProf As Integer, IDProfIdent As Integer, FKPerfilDocente As Integer)
        ' Takes the first account tied to the source teacher. A teacher with no account gets no
        ' user, no link and no Equivalencia entry.
        Dim dtUtilizador = SQL.Q(cnnP, "SELECT PK_Utilizador, Login, Password, Email FROM RM_Utilizador WHERE (FK_Professor = " & IDProfessorProf & ") GROUP BY PK_Utilizador, Login, Password, Email")
        If dtUtilizador.Rows.Count = 0 Then Exit Sub
        Dim IDUtilizadorProf As Integer = dtUtilizador.Rows(0).Try("PK_Utilizador", 0)
        Dim Login As String = dtUtilizador.Rows(0).Try("Login", "")
        ' The source password is encrypted before use. The same encrypted value is stored and
        ' later matched in DaIDUtilizador, so both steps must agree.
        Dim Passw As String = dtUtilizador.Rows(0).Try("Password", "").Encrypt(Keys.MembershipPasswordHash)
        Dim Email As String = dtUtilizador.Rows(0).Try("Email", "no.email@nowhere.com")
        If Login = "" Then Exit Sub

        ' An existing link for the identification teacher selects the branch. dtP, the login
        ' lookup, is used only when no link exists.
        Dim dt = SQL.Q(cnnI, "SELECT * FROM D_LigacaoUtilizadorProfessor WHERE FK_Professor = " & IDProfIdent)
        Dim dtP = SQL.Q(cnnUtilizadores, "SELECT PK_Utilizador FROM Utilizador WHERE Login = '" & Aspas(Login) & "'")
        If dt.Rows.Count > 0 Then
            Dim FK_Utilizador As Integer = dt.Rows(0).Try("FK_Utilizador", 0)
            ' Reuses the already linked user instead of creating another, but still records the
            ' mapping.
            Equivalencia.Item(IDUtilizadorProf) = FK_Utilizador
            Dim dtNP = SQL.Q(cnnUtilizadores, "SELECT * FROM UtilizadorNoPerfil WHERE FK_Utilizador = " & FK_Utilizador & " AND FK_PerfilDaAplicacao = " & FKPerfilDocente)
            If dtNP.Rows.Count = 0 Then
                ' The profile row is added only if the linked user really exists in the users
                ' database.
                Dim dtU = SQL.Q(cnnUtilizadores, "SELECT PK_Utilizador FROM Utilizador WHERE PK_Utilizador = " & FK_Utilizador & " GROUP BY PK_Utilizador")
                If dtU.Rows.Count <> 0 Then SQL.X(cnnUtilizadores, "INSERT INTO UtilizadorNoPerfil (FK_Utilizador, FK_PerfilDaAplicacao, PodeApagar) VALUES (" & FK_Utilizador & ", " & FKPerfilDocente & ", 1)")
            End If

            ' The link is checked by user, not by teacher, so a user already tied to another
            ' teacher gets no second link.
            Dim dtL = SQL.Q(cnnI, "SELECT * FROM D_LigacaoUtilizadorProfessor WHERE FK_Utilizador = " & FK_Utilizador)
            If dtL.Rows.Count = 0 Then
                SQL.X(cnnI, "INSERT INTO D_LigacaoUtilizadorProfessor (FK_Utilizador, FK_Professor) VALUES (" & FK_Utilizador & ", " & IDProfIdent & ")")
            End If

        Else
            ' A new user is created only when the login is free. If it is taken, nothing is linked
            ' and no mapping is recorded.
            If dtP.Rows.Count = 0 Then
                SQL.X(cnnUtilizadores, "INSERT INTO Utilizador (Login, Password, Email, EscolaSede, PodeApagar) VALUES ('" & Aspas(Login) & "', '" & Aspas(Passw) & "', '" & Aspas(Email) & "', 1, 1)")
                ' The insert returns no key, so the new row is found again by login plus encrypted
                ' password.
                Dim idU As Integer = DaIDUtilizador(Login, Passw)
                ' 0 means the lookup found no row, so profile and link inserts are skipped.
                If idU = 0 Then Exit Sub
                Equivalencia.Item(IDUtilizadorProf) = idU
                SQL.X(cnnUtilizadores, "INSERT INTO UtilizadorNoPerfil (FK_Utilizador, FK_PerfilDaAplicacao, PodeApagar) VALUES (" & idU & ", " & FKPerfilDocente & ", 1)")
                SQL.X(cnnI, "INSERT INTO D_LigacaoUtilizadorProfessor (FK_Utilizador, FK_Professor) VALUES (" & idU & ", " & IDProfIdent & ")")
            End If
        End If
    End Sub

    Private Function DaIDUtilizador(Login As String, Passw As String) As Integer
        Dim dt = SQL.Q(cnnUtilizadores, "SELECT PK_Utilizador FROM Utilizador WHERE (Login = '" & Aspas(Login) & "') AND (Password = '" & Aspas(Passw) & "') GROUP BY PK_Utilizador")
        ' Reads the first cell as an integer with 0 as the fallback argument, which is the value
        ' the caller tests for.
        Return dt.FirstCell(Of Integer)(0)
    End Function

    ''' <summary>
    ''' Doubles single quotes for SQL literals, e.g. O'Neil becomes O''Neil. Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function Aspas(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns True only when Utilizador is readable on cnnU. If Versao cannot be read, Password is
    ''' first widened to 500 characters.
    ''' </summary>
    Public Function VerificaCnnUtilizadores(cnnU As String, cnnProf As String) As Boolean
        Try
            SQL.X(cnnU, "SELECT * FROM Utilizador")
            Try
                SQL.X(cnnU, "SELECT * FROM Versao")
            Catch ex As Exception
                SQL.X(cnnU, "ALTER TABLE Utilizador ALTER COLUMN Password VARCHAR(500) NULL")
            End Try

            Return True
        Catch ex As Exception
            'Base de Dados Utilizdadores não existe. Vamos tentar criar
            Try
                ' If Utilizador is unreadable but Aplicacao on cnnProf already has rows, the
                ' method returns False without changing anything.
                Dim dt = SQL.Q(cnnProf, "SELECT * FROM Aplicacao")
                If dt.Rows.Count > 0 Then Return False
            Catch ex2 As Exception

            End Try


            ' Each CREATE is guarded by an existence check, so tables already present are left as
            ' they are.
            SQL.X(cnnProf, "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Aplicacao') CREATE TABLE [dbo].[Aplicacao] (PK_Aplicacao INT IDENTITY PRIMARY KEY, Nome VARCHAR(50) NULL); " &
                           "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PerfilDaAplicacao') CREATE TABLE [dbo].[PerfilDaAplicacao] (PK_PerfilDaAplicacao INT IDENTITY PRIMARY KEY, Nome VARCHAR(50) NULL, FK_Aplicacao INT NULL); " &
                           "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Utilizador') CREATE TABLE [dbo].[Utilizador] (PK_Utilizador INT IDENTITY PRIMARY KEY, Login VARCHAR(50) NULL, Password VARCHAR(500) NULL, Email VARCHAR(100) NULL, EscolaSede INT NULL, PodeApagar BIT NULL); " &
                           "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'UtilizadorNoPerfil') CREATE TABLE [dbo].[UtilizadorNoPerfil] (PK_UtilizadorNoPerfil INT IDENTITY PRIMARY KEY, FK_Utilizador INT NULL, FK_PerfilDaAplicacao INT NULL, PodeApagar BIT NULL); " &
                           "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NomesUtilizadores') CREATE TABLE [dbo].[NomesUtilizadores] (PK_NomeUtilizador INT IDENTITY PRIMARY KEY, FK_Utilizador INT NULL, Nome VARCHAR(255) NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50), ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL);")

            ' Reached only when Aplicacao had no rows or could not be read, so the application row
            ' is seeded once per empty table.
            SQL.X(cnnProf, "INSERT INTO Aplicacao (Nome) VALUES ('InovarAlunos');")

            ' FK_Aplicacao 1 relies on the row just inserted into a new identity table getting key
            ' 1. The 'Pessoal Docente' row is what Importa's profile query looks for.
            SQL.X(cnnProf, "INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Supervisor', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Pessoal Administrativo', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Pessoal Docente', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Aluno', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Conselho Executivo', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('OTL', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Consulta', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Coordenador EFA', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Auxiliar-Portaria', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Coordenador DT', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Marcação Faltas', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Docente Educação Especial', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Consulta Turmas', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Município', 1);INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Matricula', 1);")

            ' Also returns False after creating the schema, so callers treat the users database as
            ' not yet verified.
            Return False
        End Try
    End Function


End Class
