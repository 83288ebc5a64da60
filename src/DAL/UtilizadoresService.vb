Imports BriteRix.DALIDENT
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
''' <summary>
''' Reads and writes user, teacher and program-access data across two databases: the default
''' SubSonic one holding teachers, the user–teacher links and the access log, and a separate users
''' database reached through a connection string the caller passes in. Display names are built in
''' layers: the name table, then the linked teacher's name, then the login or membership user name
''' as a fallback. Before IN lists are built, an empty key list gets a -1 so the query never has an
''' empty IN. GravaRegistoEntradaUtilizador returns the key of the access row it creates, and
''' GravaRegistoSaidaUtilizador later takes that key to stamp the exit time.
''' </summary>
Public Class UtilizadoresService

    ''' <summary>
    ''' Returns the teachers of one school that are not deleted and not yet linked to any user,
    ''' ordered by name. These are the candidates for a new login. The NOT IN subquery reads every
    ''' link row, whatever its user.
    ''' </summary>
    Public Function DaListaProfessoresNovoUtilizador(IDEscola As Integer) As List(Of BriteRix.DALDTOs.DTOProfessores)

        Dim Lista As New List(Of BriteRix.DALDTOs.DTOProfessores)
        Dim Ds As New DataSet


        Ds = BriteRix.DALIDENT.DB.Select(BriteRix.DALIDENT.Professor.Columns.Nome,
            BriteRix.DALIDENT.Professor.Columns.NomeReduzido,
            BriteRix.DALIDENT.Professor.Columns.NumeroContribuinte,
            BriteRix.DALIDENT.Professor.Columns.Email,
            BriteRix.DALIDENT.Professor.Columns.Fk_Escola,
            BriteRix.DALIDENT.Professor.Columns.Pk_Professor,
            BriteRix.DALIDENT.Professor.Columns.Telefone,
            BriteRix.DALIDENT.Professor.Columns.NumID
        ).From(BriteRix.DALIDENT.Professor.Schema
        ).Where(BriteRix.DALIDENT.Professor.Columns.Fk_Escola).IsEqualTo(IDEscola
        ).And(BriteRix.DALIDENT.Professor.Columns.Apagado).IsEqualTo(False
        ).And(BriteRix.DALIDENT.Professor.Columns.Pk_Professor).NotIn(BriteRix.DALIDENT.DB.Select(BriteRix.DALIDENT.LigacaoUtilizadorProfessor.Columns.Fk_Professor).From(BriteRix.DALIDENT.LigacaoUtilizadorProfessor.Schema)
        ).OrderAsc(BriteRix.DALIDENT.Professor.Columns.Nome).ExecuteDataSet()

        For Each r As DataRow In Ds.Tables(0).Rows

            ' The last three DTO arguments are always two empty strings and False, because this
            ' query has no data for them.
            Lista.Add(New BriteRix.DALDTOs.DTOProfessores(r.Item(BriteRix.DALIDENT.Professor.Columns.Nome),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.NomeReduzido),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.NumeroContribuinte),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.Email),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.Fk_Escola),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.Pk_Professor),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.Telefone),
                                                                       r.Item(BriteRix.DALIDENT.Professor.Columns.NumID),
                                                                       "",
                                                                       "", False))
        Next

        Return Lista

    End Function

    ''' <summary>
    ''' Maps each user key found in the access log to a display name. Later sources overwrite
    ''' earlier ones. For example, if user 5 has "Ana" in NomesUtilizadores and is linked to teacher
    ''' "Ana Silva", the result holds "Ana Silva". The login is used only for users that still have
    ''' no name.
    ''' </summary>
    Public Function DaListaUtilizadoresUsaramPrograma(cnnStrUtilizadores As String) As Dictionary(Of Integer, String)

        Dim LDict As New Dictionary(Of Integer, String)

        Dim Col As New ControloAcessoCollection
        Col.Load()
        ' Collects distinct users from the whole access log, with no date filter.
        Dim Keys As List(Of Integer) = (From x In Col Select x.Fk_Utilizador).Distinct.ToList

        If Keys.Count = 0 Then
            ' The -1 sentinel keeps the IN clauses below valid when the log is empty.
            Keys.Add(-1)
        End If

        Dim dt As DataTable = SQL.Q(cnnStrUtilizadores, "select FK_Utilizador, Nome from NomesUtilizadores where FK_Utilizador in " & UtilService.BuildIN(Keys, ""), SQL.EmptyParam)

        'pode nao existir em bde os nomes
        For Each row As DataRow In dt.Rows
            ' A null FK_Utilizador falls back to key 0. Assigning through the indexer means a
            ' repeated key keeps the last name read.
            LDict(row.Try("FK_Utilizador", 0)) = row.Try("Nome")
        Next


        Dim ColProfessores As New LigacaoUtilizadorProfessorCollection
        ColProfessores.Where(LigacaoUtilizadorProfessor.Columns.Fk_Utilizador, SubSonic.Comparison.In, Keys)
        ColProfessores.Load()
        Dim lp As List(Of LigacaoUtilizadorProfessor) = ColProfessores.GetList

        Dim ColNomesProf As New DALIDENT.ProfessorCollection
        Dim keysProf As List(Of Integer) = (From x In lp Select x.Fk_Professor).Distinct.ToList()
        If keysProf.Count = 0 Then
            keysProf.Add(-1)
        End If
        ColNomesProf.Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.In, keysProf).Load()
        Dim lprof As List(Of DALIDENT.Professor) = ColNomesProf.GetList

        Dim lig As LigacaoUtilizadorProfessor
        For Each row In lprof
            ' Find returns only the first link for the teacher. If a teacher is linked to several
            ' users, only that first user gets the teacher's name.
            lig = lp.Find(Function(x) x.Fk_Professor = row.Pk_Professor)
            If lig Is Nothing Then

            Else
                LDict(lig.Fk_Utilizador) = row.Nome
            End If
        Next

        ' Excludes users already named above, so the login query only fills gaps and never
        ' overwrites a name from the name table or a teacher link.
        Dim dtu As DataTable = SQL.Q(cnnStrUtilizadores, "select PK_Utilizador, Login from Utilizador where PK_Utilizador not in " & UtilService.BuildIN(LDict.Keys, "-1") & " and PK_Utilizador in " & UtilService.BuildIN(Keys, ""), SQL.EmptyParam)

        For Each row As DataRow In dtu.Rows
            LDict(row.Try("PK_Utilizador", 0)) = row.Try(Of String)("Login", "")
        Next

        'Nao ha associações Guarda-Se registo de entrada de alunos como utilizador -1
        Dim Ds As DataSet = DB.Select(New SubSonic.Aggregate(ControloAcesso.Fk_UtilizadorColumn, "IDUtilizador", SubSonic.AggregateFunction.GroupBy)
        ).From(ControloAcesso.Schema
        ).Where(ControloAcesso.Columns.Fk_Utilizador).IsEqualTo(-1).ExecuteDataSet()

        ' This query matches only Fk_Utilizador = -1, so it yields at most one grouped row. It
        ' adds the label for student consultations only if -1 has no name yet.
        For Each r As DataRow In Ds.Tables(0).Rows
            If Not LDict.ContainsKey(r.Item("IDUtilizador")) Then
                LDict.Add(r.Item("IDUTilizador"), "Consulta Alunos")
            End If
        Next

        Return LDict

    End Function

    ''' <summary>
    ''' Builds the access history of one user, newest entry first. The name is worked out once and
    ''' then copied into every row.
    ''' </summary>
    Public Function DaListaAcessosUtilizador(IDUtilizador As Integer, cnnStrUtilizadores As String) As List(Of BriteRix.DALDTOs.DTOControloAcesso)

        Dim Lista As New List(Of BriteRix.DALDTOs.DTOControloAcesso)
        Dim Col As New ControloAcessoCollection
        ' OrderByDesc on DataEntrada puts the most recent session first in the list.
        Col.Where(ControloAcesso.Columns.Fk_Utilizador, IDUtilizador).OrderByDesc(ControloAcesso.Columns.DataEntrada).Load()
        Dim NomeUtilizador As String = ""

        ' Fetched up front so its UserName can serve as the last fallback for the name.
        Dim U As System.Web.Security.MembershipUser = GalmelioMembership.GetUser(IDUtilizador)

        'Pode ser Aluno
        Dim Lig As New LigacaoUtilizadorProfessor(LigacaoUtilizadorProfessor.Columns.Fk_Utilizador, IDUtilizador)
        ' IsNew means no link row exists for this user, so the name is sought in NomesUtilizadores
        ' instead of the teacher table.
        If Lig.IsNew Then
            Dim dt As DataTable = SQL.Q(cnnStrUtilizadores, "SELECT * FROM NomesUtilizadores WHERE FK_Utilizador = @IDUtilizador", SQL.Parameter("IDUtilizador", IDUtilizador))
            If dt.Rows.Count > 0 Then
                NomeUtilizador = dt.Rows(0).Try("Nome", "")
            End If

        Else
            ' For an Integer, Nothing equals 0, so both tests mean the same thing. The teacher is
            ' loaded only for a nonzero user key.
            If (IDUtilizador <> Nothing And IDUtilizador <> 0) Then
                Dim Prof As New DALIDENT.Professor(Lig.Fk_Professor)
                NomeUtilizador = Prof.Nome
            End If
        End If
        ' The membership user name is used only when neither the name table nor the teacher gave a
        ' name.
        If NomeUtilizador = "" And U IsNot Nothing Then
            NomeUtilizador = U.UserName
        End If

        For Each Acesso As ControloAcesso In Col
            Dim DataEntrada As String = "--"
            Dim DataSaida As String = "--"
            ' Missing dates stay "--". Present dates are turned into text by the implicit
            ' Date-to-String conversion.
            If Acesso.DataEntradaHasValue Then
                DataEntrada = Acesso.DataEntrada
            End If
            If Acesso.DataSaidaHasValue Then
                DataSaida = Acesso.DataSaida
            End If
            Lista.Add(New BriteRix.DALDTOs.DTOControloAcesso(Acesso.Pk_ControloAcesso,
                                                                          Acesso.Fk_Utilizador,
                                                                          Acesso.TipoUtilizador,
                                                                          NomeUtilizador,
                                                                          Acesso.EnderecoIP,
                                                                          DataEntrada,
                                                                          DataSaida))
        Next


        Return Lista

    End Function

    ''' <summary>
    ''' Lists every access row whose entry or exit falls on the given calendar day, newest entry
    ''' first. The name for each row is resolved on its own: name table, then linked teacher, then
    ''' membership user name.
    ''' </summary>
    Public Function DaListaAcessosUtilizador(Data As Date, cnnStrUtilizadores As String) As List(Of BriteRix.DALDTOs.DTOControloAcesso)

        Dim Lista As New List(Of BriteRix.DALDTOs.DTOControloAcesso)

        ' Builds SubSonic's plain SELECT and then appends a hand-written WHERE. The date parts are
        ' plain integers from Data, so a row from 23:00 on the 3rd to 01:00 on the 4th appears for
        ' either day.
        Dim StrSql As String = DB.Select.From(ControloAcesso.Schema).BuildSqlStatement()
        StrSql &= " WHERE (DAY(" & ControloAcesso.Columns.DataEntrada & ") = " & Data.Day & " AND MONTH(" & ControloAcesso.Columns.DataEntrada & ") = " & Data.Month &
            " AND YEAR(" & ControloAcesso.Columns.DataEntrada & ") = " & Data.Year & ") OR (DAY(" & ControloAcesso.Columns.DataSaida & ") = " & Data.Day &
            " AND MONTH(" & ControloAcesso.Columns.DataSaida & ") = " & Data.Month & " AND YEAR(" & ControloAcesso.Columns.DataSaida & ") = " & Data.Year & ")" &
        " ORDER BY " & ControloAcesso.DataEntradaColumn.QualifiedName & " DESC "

        'Vamos selecionar Tudo
        Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, StrSql, SQL.EmptyParam)

        ' Distinct user keys of the matched rows, which are used to prefetch links, teachers and
        ' names in a few queries instead of one per row.
        Dim Keys As List(Of Integer) = dt.Distinct(ControloAcesso.Columns.Fk_Utilizador)
        If Keys.Count = 0 Then
            Keys.Add(-1)
        End If

        ' Selecionar todos os pks de utilizadores que correspondem a professores
        Dim Cole As New LigacaoUtilizadorProfessorCollection()
        Cole.Where(LigacaoUtilizadorProfessor.Columns.Fk_Utilizador, SubSonic.Comparison.In, Keys).Load()
        Dim listLUP As List(Of LigacaoUtilizadorProfessor) = Cole.GetList()

        Dim keysLUP As List(Of Integer) = (From x In listLUP Where x.Fk_Utilizador <> 0 Select x.Fk_Professor).Distinct.ToList()
        If keysLUP.Count = 0 Then
            keysLUP.Add(-1)
        End If

        ' obter os nomes
        Dim ColNomesProf As New DALIDENT.ProfessorCollection
        ColNomesProf.Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.In, keysLUP).Load()
        Dim lprof As List(Of DALIDENT.Professor) = ColNomesProf.GetList

        ' ir buscar os nomes e criar objetos
        Dim dtn As DataTable = SQL.Q(cnnStrUtilizadores, "SELECT * FROM NomesUtilizadores WHERE FK_Utilizador IN " & UtilService.BuildIN(Keys, ""), SQL.EmptyParam)

        ' Nulls in each column fall back to the defaults set above: user 0, empty type and IP, and
        ' "--" dates.
        For Each row As DataRow In dt.Rows


            Dim TipoUtilizador As String = ""
            Dim enderecoIP As String = ""
            Dim DataEntrada As String = "--"
            Dim DataSaida As String = "--"
            Dim IDUtilizador As Integer = 0


            If Not row.Item(ControloAcesso.Columns.Fk_Utilizador) Is DBNull.Value Then
                IDUtilizador = row.Item(ControloAcesso.Columns.Fk_Utilizador)
            End If
            If Not row.Item(ControloAcesso.Columns.DataEntrada) Is DBNull.Value Then
                DataEntrada = row.Item(ControloAcesso.Columns.DataEntrada)
            End If
            If Not row.Item(ControloAcesso.Columns.DataSaida) Is DBNull.Value Then
                DataSaida = row.Item(ControloAcesso.Columns.DataSaida)
            End If
            If Not row.Item(ControloAcesso.Columns.TipoUtilizador) Is DBNull.Value Then
                TipoUtilizador = row.Item(ControloAcesso.Columns.TipoUtilizador)
            End If
            If Not row.Item(ControloAcesso.Columns.EnderecoIP) Is DBNull.Value Then
                enderecoIP = row.Item(ControloAcesso.Columns.EnderecoIP)
            End If

            Dim nome As String = ""
            ' IDUtilizador is an Integer, so the filter text is always a plain number comparison.
            Dim rowsDT As DataRow() = dtn.Select("Fk_Utilizador = " & IDUtilizador)
            If rowsDT.Length = 0 Then
                ' ver se é professor
                Dim Lig As LigacaoUtilizadorProfessor = listLUP.Find(Function(x) x.Fk_Utilizador = IDUtilizador And x.Fk_Utilizador <> 0)

                ' With no link, nome stays empty and drops to the membership fallback below.
                If Lig IsNot Nothing Then
                    'Prof
                    nome = lprof.Find(Function(x) x.Pk_Professor = Lig.Fk_Professor).Nome

                End If
            Else
                ' When several name rows exist for the user, only the first one is used.
                nome = rowsDT.First.Try("Nome", "")
            End If
            ' This fallback also covers a teacher whose name was empty.
            If nome = "" Then
                Dim U As System.Web.Security.MembershipUser = GalmelioMembership.GetUser(IDUtilizador)
                If U IsNot Nothing Then
                    nome = U.UserName
                End If
            End If


            Lista.Add(New BriteRix.DALDTOs.DTOControloAcesso(row.Item(ControloAcesso.Columns.Pk_ControloAcesso),
                                                                          IDUtilizador,
                                                                          TipoUtilizador,
                                                                          nome,
                                                                          enderecoIP,
                                                                          DataEntrada,
                                                                          DataSaida))
        Next

        Return Lista
    End Function

    ''' <summary>
    ''' Maps teacher keys to the email of their linked user. Teachers with no link, or whose user
    ''' has an empty email, are left out of the result.
    ''' </summary>
    Public Function GetListaEmailsUtilizadorDocente(LPksProfessor As List(Of Integer), cnnStrUtilizadores As String) As Dictionary(Of Integer, String)
        Dim Ret As New Dictionary(Of Integer, String)

        ' An empty input returns early so BuildIN is never given an empty list.
        If LPksProfessor.Count = 0 Then Return Ret

        Dim StrSQLLigacao As String = "SELECT " & LigacaoUtilizadorProfessor.Fk_UtilizadorColumn.QualifiedName & ", " &
               LigacaoUtilizadorProfessor.Fk_ProfessorColumn.QualifiedName & " "
        StrSQLLigacao &= "FROM " & BriteRix.DALIDENT.Tables.LigacaoUtilizadorProfessor & " "
        StrSQLLigacao &= "WHERE (" & LigacaoUtilizadorProfessor.Fk_ProfessorColumn.QualifiedName & " IN " & UtilService.BuildIN(LPksProfessor, "") & ")"

        Dim dtLig As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, StrSQLLigacao, SQL.EmptyParam)

        ' No links means no users to query, so the method returns before running the email query.
        If dtLig.Rows.Count = 0 Then Return Ret

        ' Obter os pks do utilizador
        Dim lIDUtilizador As List(Of Integer) = dtLig.Distinct("FK_Utilizador").ToList

        ' ir buscar os emails
        Dim dtu As DataTable = SQL.Q(cnnStrUtilizadores, "SELECT PK_Utilizador, Email FROM Utilizador WHERE PK_Utilizador IN " & UtilService.BuildIN(lIDUtilizador, ""), SQL.EmptyParam)
        For Each row As DataRow In dtLig.Rows

            Dim IDProfessor As Integer = row.Try("FK_Professor", 0)
            Dim IDUtilizador As Integer = row.Try("FK_Utilizador", 0)
            ' The Email <> '' condition skips blank emails. A null Email also fails this
            ' comparison, so those rows are skipped too.
            Dim rowsDT As DataRow() = dtu.Select("PK_Utilizador = " & IDUtilizador & " AND Email <> ''")

            If rowsDT Is Nothing OrElse rowsDT.Count = 0 Then Continue For

            Dim strEmail As String = rowsDT(0).Try("Email", "")
            ' If a teacher is linked to several users, the first link row with an email wins and
            ' later ones are ignored.
            If Not Ret.ContainsKey(IDProfessor) Then Ret.Add(IDProfessor, strEmail)
        Next
        Return Ret
    End Function


#Region "Controlo Acesso programa"
    ''' <summary>
    ''' Creates a new access row stamped with the current server time and returns its generated key.
    ''' The caller must keep that key to close the session later.
    ''' </summary>
    Public Function GravaRegistoEntradaUtilizador(IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String) As Integer
        Dim CA As New ControloAcesso(0)
        CA.Fk_Utilizador = IDUtilizador
        CA.TipoUtilizador = TipoUtilizador
        CA.EnderecoIP = EnderecoIP
        CA.DataEntrada = Date.Now
        CA.Save()

        Return CA.Pk_ControloAcesso
    End Function

    ''' <summary>
    ''' Loads the row by key and sets DataSaida to now. It is meant to be called with the value that
    ''' GravaRegistoEntradaUtilizador returned.
    ''' </summary>
    Public Sub GravaRegistoSaidaUtilizador(IDControloAcesso As Integer)

        Dim CA As New ControloAcesso(IDControloAcesso)
        CA.DataSaida = Date.Now
        CA.Save()

    End Sub

    Public Function CheckUtilizadorInovar(Login As String, Passw As String) As Boolean

        ' Login is compared case-insensitively against two fixed names, and the MD5 of the
        ' password is compared with a fixed hash. VB's And and Or do not short-circuit, so the
        ' hash is computed even when the login does not match.
        If (UCase(Login) = "INOVAR" Or UCase(Login) = "APRESENTACAO") And (New UtilService().ToMD5(Passw) = "<PASSWORD_HASH>") Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Treats the users database as present if a query on its Versao table runs. Any exception,
    ''' including a bad connection string, gives False.
    ''' </summary>
    Public Function CheckTemBaseDadosUsers() As Boolean
        Dim Existe As Boolean
        Dim ConnStrUtilizadores As String = System.Configuration.ConfigurationManager.AppSettings("ConexaoUtilizadores")
        Try
            SQL.X(ConnStrUtilizadores, "SELECT * FROM Versao", SQL.EmptyParam)
            Existe = True
        Catch ex As Exception
            Existe = False
        End Try
        Return Existe
    End Function

#End Region

#Region "Associa Utilizador Com Docente"
    ''' <summary>
    ''' Returns logins of users who hold the 'Pessoal Docente' profile of the 'InovarAlunos'
    ''' application. Empty logins are skipped. A user matched by several join rows is kept once,
    ''' with the first login read.
    ''' </summary>
    Public Function getListaLoginsDocentes(cnnU As String) As Dictionary(Of Integer, String)
        Dim strSql As String = ""
        Dim lDevolve As New Dictionary(Of Integer, String)


        strSql = "SELECT Utilizador.PK_Utilizador, Utilizador.Login "
        strSql &= "FROM UtilizadorNoPerfil INNER JOIN "
        strSql &= "Utilizador ON UtilizadorNoPerfil.FK_Utilizador = Utilizador.PK_Utilizador INNER JOIN "
        strSql &= "PerfilDaAplicacao ON UtilizadorNoPerfil.FK_PerfilDaAplicacao = PerfilDaAplicacao.PK_PerfilDaAplicacao INNER JOIN "
        strSql &= "Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao "
        strSql &= "WHERE (Aplicacao.Nome = 'InovarAlunos') AND (PerfilDaAplicacao.Nome = 'Pessoal Docente') "
        strSql &= "ORDER BY Utilizador.Login"
        Dim dtu As DataTable = SQL.Q(cnnU, strSql, SQL.EmptyParam)

        For Each row As DataRow In dtu.Rows
            If row.Try("Login", "") = "" Then Continue For
            Dim ID As Integer = row.Try("PK_Utilizador", 0)
            If lDevolve.ContainsKey(ID) = False Then
                lDevolve.Add(ID, row.Try("Login", ""))
            End If
        Next

        Return lDevolve


    End Function
    ''' <summary>
    ''' Same rules as getListaLoginsDocentes, but for every user with a non-empty login, with no
    ''' profile filter.
    ''' </summary>
    Public Function getListaLoginsTodos(cnnU As String) As Dictionary(Of Integer, String)
        Dim strSql As String = ""
        Dim lDevolve As New Dictionary(Of Integer, String)
        strSql = "SELECT Utilizador.PK_Utilizador, Utilizador.Login "
        strSql &= "FROM Utilizador "
        strSql &= "ORDER BY Utilizador.Login"
        Dim dtu As DataTable = SQL.Q(cnnU, strSql, SQL.EmptyParam)

        For Each row As DataRow In dtu.Rows
            If row.Try("Login", "") = "" Then Continue For
            Dim ID As Integer = row.Try("PK_Utilizador", 0)
            If lDevolve.ContainsKey(ID) = False Then
                lDevolve.Add(ID, row.Try("Login", ""))
            End If
        Next

        Return lDevolve
    End Function

    ''' <summary>
    ''' Keeps one link per teacher or user where possible. First it reuses the teacher's existing
    ''' link and points it at the new user. If there is none, it reuses the user's existing link and
    ''' points it at the new teacher. Only when neither exists does it insert a new link. Every path
    ''' writes one log entry carrying the key of the link it changed.
    ''' </summary>
    Public Sub SetDocenteToLogin(PKDocente As Integer, PKUtilizador As Integer, NomeDocente As String, Login As String, EnderecoIP As String, LogUtilizadorIP As String)
        Dim TextoLog As String = ""
        Dim _LogService As New LogService
        Dim Ds As New DataSet

        TextoLog = "Atualizou Docente:" & NomeDocente & " PK:" & PKDocente & " Para o Login:" & Login & " PK:" & PKUtilizador & ""

        Dim pk As Integer = 0
        Dim PKLigacao As Integer = 0


        Ds = BriteRix.DALIDENT.DB.Select(LigacaoUtilizadorProfessor.Columns.Pk_LigacaoUtilizadorProfessor
        ).From(LigacaoUtilizadorProfessor.Schema
        ).Where(LigacaoUtilizadorProfessor.Columns.Fk_Professor
        ).IsEqualTo(PKDocente
        ).ExecuteDataSet

        Dim Ligacao As LigacaoUtilizadorProfessor

        If Ds.Tables(0).Rows.Count <> 0 Then
            ' Only the first matching link is updated. If the query returns a key of 0, the code
            ' moves on to the user-based lookup.
            pk = Ds.Tables(0).Rows(0).Try("Pk_LigacaoUtilizadorProfessor", 0)

            If pk <> 0 Then
                Ligacao = New LigacaoUtilizadorProfessor(pk)
                Ligacao.Fk_Utilizador = PKUtilizador
                Ligacao.Save()
                _LogService.SaveLog("ASSOCIOU DOCENTE AO UTILIZADOR", EnderecoIP, TextoLog, "", Nothing, LogUtilizadorIP, pk)
                Exit Sub
            End If
        End If

        ' Example: teacher 7 has no link, but user 12 is linked to teacher 3. That link is changed
        ' to teacher 7, which leaves teacher 3 without a login.
        Ds = BriteRix.DALIDENT.DB.Select(LigacaoUtilizadorProfessor.Columns.Pk_LigacaoUtilizadorProfessor
            ).From(LigacaoUtilizadorProfessor.Schema
            ).Where(LigacaoUtilizadorProfessor.Columns.Fk_Utilizador
            ).IsEqualTo(PKUtilizador
            ).ExecuteDataSet

        If Ds.Tables(0).Rows.Count <> 0 Then
            PKLigacao = Ds.Tables(0).Rows(0).Try("Pk_LigacaoUtilizadorProfessor", 0)
            If PKLigacao <> 0 Then
                Ligacao = New LigacaoUtilizadorProfessor(PKLigacao)
                Ligacao.Fk_Professor = PKDocente
                Ligacao.Save()
                _LogService.SaveLog("ASSOCIOU DOCENTE AO UTILIZADOR", EnderecoIP, TextoLog, "", Nothing, LogUtilizadorIP, PKLigacao)
                Exit Sub
            End If
        End If

        ' Passing 0 to the constructor and then calling Save creates a new link. Its generated key
        ' is logged after the save.
        Ligacao = New LigacaoUtilizadorProfessor(0)
        Ligacao.Fk_Utilizador = PKUtilizador
        Ligacao.Fk_Professor = PKDocente
        Ligacao.Save()
        _LogService.SaveLog("ASSOCIOU DOCENTE AO UTILIZADOR", EnderecoIP, TextoLog, "", Nothing, LogUtilizadorIP, Ligacao.Pk_LigacaoUtilizadorProfessor)

    End Sub

#End Region
    ''' <summary>
    ''' Sets PodeApagar to 1 only while it is null, so a value already stored is never overwritten.
    ''' Calling it again changes nothing.
    ''' </summary>
    Public Sub checkCampoPodeApagarNotNulo(cnnU As String, PKUtilizador As Integer)
        Dim strSql As String = ""

        strSql = "UPDATE Utilizador SET PodeApagar = 1 WHERE (PK_Utilizador = @PKUtilizador) AND (PodeApagar IS NULL) "
        SQL.X(cnnU, strSql, SQL.Parameter("PKUtilizador", PKUtilizador))

    End Sub

End Class
End Namespace
