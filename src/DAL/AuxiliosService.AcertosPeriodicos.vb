' Maintenance routines for a school's student records, in five groups. They reassign the
' curriculum matrix of student-statute measures, and list or shift enrollment dates for a school
' year. They copy teachers from the identification database into the professional database, each
' with a login user and a profile. They give current-year enrollments copies of last year's
' guardians, and delete enrollments or recovery-exam registrations with no grade. The teacher
' import runs ImportDocentesAlunosParaProfissional, then VerificaDocenteJaExiste, InsereProfessor,
' InsereProfessorUtilizador and DaIDUtilizadorProfissional in that order, passing connection
' strings down the chain; the other groups use the class's shared cnn connection.
Imports System.Data.SqlClient
Imports GalmelioMais.Core
Imports BriteRix.DALDTOs
Imports SubSonic
Namespace DAL
Partial Public Class AuxiliosService

#Region "Estatuto do Aluno - Matriz Curricular 0"
    'Medidas Corretivas
    Public Function GetMedidasRecuperacaoFKMatrizZero(ByVal IDMatricula As Integer) As List(Of DTOMedidasCorretivasRecuperacao)
        ' Returns the recovery measures of one enrollment that still have matrix FK 0, oldest date
        ' first, so a caller can choose a matrix for each PK and pass the choices to
        ' UpdateMatrizMedidasRecuperacao.
        Dim LResultado As New List(Of DTOMedidasCorretivasRecuperacao)
        Dim data As New DataSet
        Dim util As New UtilService

        ' SubSonic query over EstatutoAlunoProvasRecuperacao filtered by enrollment and by
        ' Fk_MatrizCurricular = 0; no rows gives an empty list.
        data = DB.Select(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao, EstatutoAlunoProvasRecuperacao.Columns.Data,
                            EstatutoAlunoProvasRecuperacao.Columns.Modalidade, EstatutoAlunoProvasRecuperacao.Columns.Avaliacao,
                            EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera, EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera
                            ) _
                .From(EstatutoAlunoProvasRecuperacao.Schema) _
                .Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).IsEqualTo(IDMatricula) _
                .And(EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular).IsEqualTo(0) _
                .OrderAsc(EstatutoAlunoProvasRecuperacao.Columns.Data) _
                .ExecuteDataSet

        For Each LinhaDT As DataRow In data.Tables(0).Rows
            ' A missing date becomes 1 Jan 1900 as a short date string, and CDateMinha turns it
            ' back into a date when the DTO is built.
            Dim LData As String = util.TryGetValue(LinhaDT("Data"), New Date(1900, 1, 1).ToShortDateString)
            Dim LModalidade As String = util.TryGetValue(LinhaDT("Modalidade"), "")
            Dim LAvaliacao As String = util.TryGetValue(LinhaDT("Avaliacao"), "")
            Dim LFaltasJ As Integer = util.TryGetValue(LinhaDT("FaltasJustificadasRecupera"), 0)
            Dim LFaltasIN As Integer = util.TryGetValue(LinhaDT("FaltasInjustificadasRecupera"), 0)

            ' Every DTO carries the tag "MR" and zeros or blanks in the fields this table lacks;
            ' only PK, date, modality, assessment and the two absence counts come from the row.
            LResultado.Add(New DTOMedidasCorretivasRecuperacao(LinhaDT("Pk_EstatutoAlunoProvasRecuperacao"), 0, 0, False, "MR", "", UtilService.CDateMinha(LData).ToShortDateString, 0, 0, "", LModalidade, LAvaliacao, LFaltasJ, LFaltasIN))
        Next
        Return LResultado
    End Function
    ''' <summary>
    ''' Maps each measure PK to its new curriculum matrix FK. A value of 0 leaves that row
    ''' unchanged. A PK with no row stops the loop, and rows saved before it stay saved.
    ''' </summary>
    Public Sub UpdateMatrizMedidasCorretivas(ByVal LPksMedidas As Dictionary(Of Integer, Integer), ByVal Utilizador As String)
        For Each LPK As Integer In LPksMedidas.Keys
            ' The SubSonic record constructor loads the row by PK, and IsNew is True when no row
            ' was found.
            Dim Linha As New EstatutoAlunoMedidasCorrectiva(LPK)
            If Linha.IsNew Then
                'daqui non pode ser senao tinha outro ID
                Return
            Else
                If LPksMedidas(LPK) = 0 Then Continue For
                Linha.Fk_MatrizCurricular = LPksMedidas(LPK)
                ' The audit name is cut to 50 characters. The prefix is 22 characters, so only the
                ' first 28 characters of the user name survive.
                Linha.Save(Mid("AUXILIO MATRIZ ZERO - " & Utilizador, 1, 50))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as UpdateMatrizMedidasCorretivas, applied to recovery-exam rows such as those
    ''' returned by GetMedidasRecuperacaoFKMatrizZero.
    ''' </summary>
    Public Sub UpdateMatrizMedidasRecuperacao(ByVal LPksRecup As Dictionary(Of Integer, Integer), ByVal Utilizador As String)
        For Each LPK As Integer In LPksRecup.Keys
            Dim Linha As New EstatutoAlunoProvasRecuperacao(LPK)
            If Linha.IsNew Then
                'daqui non pode ser senao tinha outro ID
                Return
            Else
                If LPksRecup(LPK) = 0 Then Continue For
                Linha.Fk_MatrizCurricular = LPksRecup(LPK)
                Linha.Save(Mid("AUXILIO MATRIZ ZERO - " & Utilizador, 1, 50))
            End If
        Next
    End Sub

#End Region

#Region "Acertos periodicos"
    ''' <summary>
    ''' Lists each distinct enrollment date used by classes of the given school year, ascending, as
    ''' short date strings. UpdateDatasMatricula then moves one of these dates to another.
    ''' </summary>
    Public Function GetDatasMatricula(ByVal AnoLetivo As Integer) As List(Of String)
        Dim LResultado As New List(Of String)
        Dim Data As DataSet
        Dim util As New UtilService
        Dim LData As Date

        ' The joins go enrollment → enrollment line → shift offer → curricular offer → class, so
        ' only enrollments with at least one line in a class of that year are listed.
        Data = DB.Select("DISTINCT " & Matricula.Columns.DataMatricula) _
            .From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.FK_MatriculaColumn, Matricula.PK_MatriculaColumn) _
            .InnerJoin(OfertaTurno.PK_OfertaTurnoColumn, LinhaMatricula.FK_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.PK_OfertaCurricularColumn, OfertaTurno.FK_OfertaCurricularColumn) _
            .InnerJoin(Turma.PK_TurmaColumn, OfertaCurricular.FK_TurmaColumn) _
            .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo) _
            .OrderAsc(Matricula.Columns.DataMatricula) _
            .ExecuteDataSet

        For Each LinhaDT As DataRow In Data.Tables(0).Rows
            ' A value that cannot be read falls back to 1 Jan 1900, and the result is stored in
            ' its short date string form.
            LData = util.TryGetValue(Of DateTime)(UtilService.CDateMinha(LinhaDT("DataMatricula")), New Date(1900, 1, 1)).ToShortDateString
            LResultado.Add(LData)
        Next
        Return LResultado
    End Function

    ''' <summary>
    ''' Sets DataMatricula to DataPara on every enrollment of the year whose date equals DataDe.
    ''' ModifiedOn is stamped with today's date and ModifiedBy with the log user.
    ''' </summary>
    Public Sub UpdateDatasMatricula(ByVal AnoLectivo As Integer, ByVal DataDe As Date, ByVal DataPara As Date, ByVal LogUtilizador As String)
        Dim util As New UtilService

        ' Dates are put in as yyyymmdd text literals, while the year and user go in as parameters.
        Dim SqlUPDATE As String = "UPDATE M_Matricula set M_Matricula.DataMatricula = '" & UtilService.ToYYYYMMDD(DataPara) & "', M_Matricula.ModifiedOn = '" & UtilService.ToYYYYMMDD(Date.Now.Date) & "', M_Matricula.ModifiedBy = @LogUtilizador "
        SqlUPDATE &= "FROM M_OfertaTurno INNER JOIN "
        SqlUPDATE &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SqlUPDATE &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SqlUPDATE &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SqlUPDATE &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        ' DataMatricula must equal DataDe exactly, so a stored value with a time part other than
        ' midnight is not matched.
        SqlUPDATE &= "WHERE (M_Turma.AnoLectivo = @AnoLectivo) AND (DataMatricula = '" & UtilService.ToYYYYMMDD(DataDe) & "')  "

        SQL.X(cnn, SqlUPDATE, SQL.Parameter("AnoLectivo", AnoLectivo), SQL.Parameter("LogUtilizador", LogUtilizador))
    End Sub
#End Region


    ''' <summary>
    ''' Returns the server part of the identification provider's connection string, for example
    ''' "SRV01" from "Data Source=SRV01;Database=X", or "" if no element holds a Data Source.
    ''' </summary>
    Private Function GetServerName() As String
        Dim connectionStringIdentific As String = DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString
        Dim elements () As String = split(connectionStringIdentific, ";")
        dim cnt as integer
        cnt = elements.Count - 1

        for i as integer = 0 to cnt
            Dim element as String  = elements(i)
            ' The search ignores case, and the first matching element wins.
            IF instr(ucase(element),ucase("Data Source=")) <> 0 Then
                Return replace(element,"Data Source=","")
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Copies teachers from the identification database into the professional database and returns
    ''' "count#" on success or "count#exception text" on failure. The count is the number of
    ''' teachers inserted before the error.
    ''' </summary>
    Public Function ImportDocentesAlunosParaProfissional(ByVal NIFEscola As String) As String
        Dim StrSQL As String = ""
        Dim util As New UtilService
        Dim ServerName As String = GetServerName()
        Dim RegistosCopiados As Integer = 0
        Dim connectionStringFinal As String = DataService.GetInstance("SubSonicProvider").DefaultConnectionString 'alunos
        Dim connectionStringIdentFinal As String = DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString
        ' Two connection strings to the user-permissions database on the same server are built:
        ' one with Windows authentication and one with a SQL login.
        Dim connectionStringUtilFinal As String = "Data Source=" & ServerName & "; Database=UtilizadoresMaisPermissoes; Integrated Security=true;"
        Dim connectionStringUtilFinal_SQL As String = "Data Source=" & ServerName & "; Database=UtilizadoresMaisPermissoes; User ID=<DB_USER>; password=<DB_PASSWORD>; Integrated Security=false;"

        StrSQL = "USE master SELECT name FROM sysdatabases WHERE name = 'UtilizadoresMaisPermissoes'"

        ' If the probe query fails with Windows authentication, every later user lookup in this
        ' import uses the SQL login string instead.
        Try
            SQL.X(connectionStringUtilFinal, StrSQL, SQL.EmptyParam)
        Catch ex As Exception
            connectionStringUtilFinal = connectionStringUtilFinal_SQL
        End Try

        Try
            StrSQL = "SELECT D_Professor.PK_Professor, D_Professor.Nome, D_Professor.NomeReduzido, D_Professor.NumeroContribuinte, D_Professor.Email, "
            StrSQL &= "D_Professor.Telefone, D_Professor.NumID, D_LigacaoUtilizadorProfessor.FK_Utilizador "
            StrSQL &= "FROM D_Professor LEFT OUTER JOIN "
            StrSQL &= "D_LigacaoUtilizadorProfessor ON D_Professor.PK_Professor = D_LigacaoUtilizadorProfessor.FK_Professor "
            ' Only teachers that are not deleted and have a non-empty tax number are read. The
            ' LEFT JOIN keeps teachers with no linked user (FK_Utilizador then reads as 0) and
            ' repeats a teacher once per linked user.
            StrSQL &= "WHERE (Apagado = 0) AND (NOT NumeroContribuinte IS NULL) AND (NumeroContribuinte <> '') ORDER BY Nome"

            Dim dtProf As DataTable = SQL.Q(connectionStringIdentFinal, StrSQL, SQL.EmptyParam)
            For Each l As DataRow In dtProf.Rows
                ' Single quotes in the name and short name become spaces, and in the email they
                ' are removed.
                Dim LNOME As String = replace(GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(l, "Nome", ""), "'"," ")
                Dim LNIF As String = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(l, "NumeroContribuinte", "")
                ' A teacher already present in the target is skipped, so a run can be repeated and
                ' a teacher repeated by the join is inserted once.
                Dim VerificaProf As Boolean = VerificaDocenteJaExiste(NIFEscola, LNIF, LNOME, connectionStringFinal)
                If VerificaProf = True Then Continue For
                Dim LNOMER As String = replace(GalmelioMais.Core.Extensions.Data.DataRows.[Try](l, "NomeReduzido"), "'", " ")
                Dim LEmail As String = replace(GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(l, "Email", ""), "'", "")
                Dim LTel As String = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(l, "Telefone", "")
                Dim LBI As String = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(l, "NumID", "")
                Dim FKUtilIdentific As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](l, "FK_Utilizador", 0)

                InsereProfessor(connectionStringFinal, connectionStringUtilFinal, connectionStringIdentFinal, GalmelioMais.Core.Extensions.Data.DataRows.[Try](l, "PK_Professor", 0), LNOME, LNOMER, LNIF, LEmail, LTel, LBI, FKUtilIdentific)
                ' Counts insert attempts on P_Professor; a login that is skipped later in
                ' InsereProfessorUtilizador still counts.
                RegistosCopiados += 1
            Next
        Catch ex As Exception
            ' Any exception ends the loop. Rows inserted before it stay inserted and are included
            ' in the count returned.
            Return RegistosCopiados & "#" & ex.ToString
        End Try
        Return RegistosCopiados & "#"
    End Function

    ''' <summary>
    ''' Returns True when P_Professor already has a row with this tax number; the row count converts
    ''' to Boolean, so 0 is False and any other count is True.
    ''' </summary>
    Private Function VerificaDocenteJaExiste(ByVal NIFEscola As String, ByVal NIF As String, ByVal Nome As String, ByVal connectionStringFinal As String) As Boolean
        Dim StrSQL As String = ""
        Dim util As New UtilService
        Dim ListaDeParametros As New List(Of System.Data.SqlClient.SqlParameter)


        If NIF = NIFEscola Then
            'Evita duplicar os dados: quando o número de contribuinte é o da escola, a pesquisa é feita também pelo nome
            StrSQL = "SELECT PK_professor FROM P_Professor WHERE (NumeroContribuinte = @NIF) AND (Nome = @Nome) GROUP BY PK_Professor"
            ' Only in the school-NIF case does the extra Nome parameter go into the list passed
            ' after the NIF parameter.
            ListaDeParametros.Add(GalmelioMais.Core.SQL.Parameter("Nome", Nome))
        Else
            StrSQL = "SELECT PK_professor FROM P_Professor WHERE (NumeroContribuinte = @NIF) GROUP BY PK_Professor"
        End If
        Dim dtProf As DataTable = GalmelioMais.Core.SQL.Q(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("NIF", NIF), ListaDeParametros.ToArray())

        Return dtProf.Rows.Count
    End Function

    ''' <summary>
    ''' Inserts one teacher into P_Professor with Apagado 0, FK_Escola 1 and ProfessorExterno 0,
    ''' stamping creation and change with the current time. It then creates the teacher's login
    ''' user.
    ''' </summary>
    Private Sub InsereProfessor(ByVal connectionStringFinal As String, ByVal connectionStringUtilFinal As String,
                                ByVal connectionStringIdentFinal As String,
                                ByVal IDProfIdent As Integer, ByVal Nome As String, ByVal NomeR As String,
                                ByVal NIF As String, ByVal Email As String, ByVal Telefone As String,
                                ByVal BI As String, ByVal FKUtilizadorAlunos As Integer)

        Dim StrSQL As String = ""
        Dim util As New UtilService

        StrSQL = "INSERT INTO P_Professor ( Nome, NomeReduzido, NumeroContribuinte, Email, Apagado, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, Telefone, NumeroIdentificacao, ProfessorExterno) "
        ' CONVERT style 105 reads dd-mm-yyyy, so Date.Now is formatted explicitly in that order.
        StrSQL &= "VALUES (@Nome, @NomeR, @NIF, @Email, 0, 1, CONVERT(DATETIME,'" & GalmelioMais.Core.Extensions.Dates.To_ddmmyyyyhhmmss(Date.Now) & "', 105), 'INOVAR-MIRETEC', CONVERT(DATETIME,'" & GalmelioMais.Core.Extensions.Dates.To_ddmmyyyyhhmmss(Date.Now) & "', 105), 'INOVAR-MIRETEC', @Telefone, @BI, 0)"
        GalmelioMais.Core.SQL.X(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("Nome", Nome),
                              GalmelioMais.Core.SQL.Parameter("NomeR", NomeR),
                              GalmelioMais.Core.SQL.Parameter("NIF", NIF),
                              GalmelioMais.Core.SQL.Parameter("Email", Email),
                              GalmelioMais.Core.SQL.Parameter("Telefone", Telefone),
                              GalmelioMais.Core.SQL.Parameter("BI", BI))

        'recuperar o ID da nova linha para usar nos dados do utilizador... 
        'assim garanto que são feitas correctamente e que este PROF não tem acesso à aplicação do CydaNia
        StrSQL = "SELECT PK_professor FROM P_Professor WHERE (NumeroContribuinte = @NIF) GROUP BY PK_Professor ORDER BY PK_Professor DESC"
        ' The insert does not return its PK, so the professor is looked up again by NIF. GROUP BY
        ' gives one row per matching PK, newest first, so the row just inserted is used even when
        ' other professors share the NIF (the school's).
        Dim dtProf As DataTable = GalmelioMais.Core.SQL.Q(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("NIF", NIF))
        ' The user is created only when the teacher's PK is found again. BI and NIF are passed on
        ' as the fallback login and password.
        If dtProf.Rows.Count <> 0 Then
            If Not dtProf.Rows(0)(0) Is DBNull.Value Then
                Call InsereProfessorUtilizador(connectionStringFinal, connectionStringUtilFinal, connectionStringIdentFinal, dtProf.Rows(0)(0), IDProfIdent, Nome, BI, NIF, Email, FKUtilizadorAlunos)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Creates the login user and profile link for a professional-database teacher who has none. An
    ''' existing login and password are copied from the user database when available; otherwise the
    ''' identity number and the tax number are used.
    ''' </summary>
    Private Sub InsereProfessorUtilizador(ByVal connectionStringFinal As String, ByVal connectionStringUtilFinal As String,
                                          ByVal connectionStringIdentFinal As String, ByVal IDProfessorProf As Integer,
                                          ByVal IDProfIdent As Integer, ByVal NomeProfessor As String, ByVal BI As String,
                                          ByVal CF As String, ByVal E_Mail As String, ByVal FKUtilizadorAlunos As Integer)

        Dim StrSQL As String = ""
        Dim Util As New UtilService
        Dim LoginProf As String = ""
        Dim PassProf As String = ""
        ' Used as the email whenever the given one is blank after trimming.
        Dim EmailProf As String = "no.email@nowhere.com"
        'aqui vai validar para recuperar o LOGIN e PASSWORD dos DOCENTES para restringir o acesso tb no CydaNia
        'Se tem Login e pass Já definidos sao esses.... se nao tiverem sao os do agrupamento
        'dá mais trabalho mas considero que é mais correcto assim

        If Trim(E_Mail) <> "" Then EmailProf = E_Mail

        ' FKUtilizadorAlunos is 0 for teachers with no linked user, so no row is expected and both
        ' fallbacks apply.
        StrSQL = "SELECT  Login, Password, Email FROM Utilizador WHERE (PK_Utilizador = @FKUtilizadorAlunos) GROUP BY  Login, Password, Email"
        Dim dtUtil As DataTable = GalmelioMais.Core.SQL.Q(connectionStringUtilFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("FKUtilizadorAlunos", FKUtilizadorAlunos))
        If dtUtil.Rows.Count <> 0 Then
            If Not dtUtil.Rows(0)(0) Is DBNull.Value Then LoginProf = dtUtil.Rows(0)(0)
            If Not dtUtil.Rows(0)(1) Is DBNull.Value Then PassProf = dtUtil.Rows(0)(1)
        End If
        ' For example, with no linked user, BI "123" and NIF "456", the login becomes "123" and
        ' the password "456".
        If Trim(LoginProf) = "" Then LoginProf = BI
        If Trim(PassProf) = "" Then PassProf = CF

        'Antes de criar o utilizador vericia se já existe ligação do Prof ao Utilizador
        Dim FK_Util As Integer = DaIDUtilizadorProfissional(IDProfessorProf, connectionStringFinal)

        ' A teacher already linked to a user is left untouched, which keeps repeated imports from
        ' creating a second user.
        If FK_Util = 0 Then
            'Vamos criar utilizador
            'Verifica se o LOGIN já foi utilizado...
            'Apenas para o PROF não automático, visto que no caso dos AUTOMÁTICOS não há problema de duplicarem Utilizadores...
            'têm o mesmo Login e password
            StrSQL = "SELECT PK_Utilizador FROM RM_Utilizador WHERE (Login = @Login) GROUP BY PK_Utilizador"
            ' This checks the login against RM_Utilizador, where the user is created. If the login
            ' is found there, no user and no profile are created.
            Dim dtContentores As DataTable = GalmelioMais.Core.SQL.Q(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("Login", LoginProf))
            If dtContentores.Rows.Count <> 0 Then
                Exit Sub
            End If

            ' The new user carries Escola 1 and points back to the teacher through FK_Professor,
            ' which DaIDUtilizadorProfissional then uses to find it.
            StrSQL = "INSERT INTO RM_Utilizador (FK_Professor, NomeUtilizador, Login, Password, Email, Escola) "
            StrSQL &= "VALUES (@IDProfessorProf, @NomeProfessor, @Login, @Pass, @Email, 1)"
            GalmelioMais.Core.SQL.X(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("IDProfessorProf", IDProfessorProf),
                                  GalmelioMais.Core.SQL.Parameter("NomeProfessor", NomeProfessor),
                                  GalmelioMais.Core.SQL.Parameter("Login", LoginProf),
                                  GalmelioMais.Core.SQL.Parameter("Pass", PassProf),
                                  GalmelioMais.Core.SQL.Parameter("Email", EmailProf))

            'FAZ LIGAÇÃO COM O UTILIZADOR CRIADO
            Dim IDU As Integer = DaIDUtilizadorProfissional(IDProfessorProf, connectionStringFinal)

            ' The insert returns no PK, so the user is found again by its teacher FK; if none is
            ' found, no profile is linked.
            If IDU = 0 Then
                Exit Sub
            End If

            ' Every user created here gets profile 2.
            StrSQL = "INSERT INTO  RM_UtilizadorEmPerfil (FK_Utilizador, FK_Perfil) "
            StrSQL &= "VALUES (@IDU, 2)"
            GalmelioMais.Core.SQL.X(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("IDU", IDU))

        End If 'fim vai criar utilizador

    End Sub

    'Fim de inserir Utilizadores do Profissional para os PROFESSORES ja importados 
    'desde que não seja associado a automático

    Private Function DaIDUtilizadorProfissional(ByVal IDProfessorProf As Integer, ByVal connectionStringFinal As String) As Integer
        Dim StrSQL As String = ""
        Dim util As New UtilService

        ' Returns the PK of the first user row linked to the teacher, or 0 when there is none or
        ' the value is null.
        StrSQL = "SELECT PK_Utilizador FROM RM_Utilizador WHERE (FK_Professor = @IDProfessorProf) GROUP BY PK_Utilizador"
        Dim dtvalProfUtilizador As DataTable = GalmelioMais.Core.SQL.Q(connectionStringFinal, StrSQL, GalmelioMais.Core.SQL.Parameter("IDProfessorProf", IDProfessorProf))
        If dtvalProfUtilizador.Rows.Count <> 0 Then
            If Not dtvalProfUtilizador.Rows(0)(0) Is DBNull.Value Then Return dtvalProfUtilizador.Rows(0)(0)
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Gives each selected current-year enrollment its own copy of the guardian its student had
    ''' last year, then logs the change. With CopiarTudo False only enrollments without a guardian
    ''' are changed; with True every current-year enrollment of a student found last year is
    ''' repointed.
    ''' </summary>
    Public Sub CopiaEEAnoLetivoAnterior(ByVal AnoLetivoAnterior As Integer, ByVal AnoLetivoAtual As Integer, ByVal CopiarTudo As Boolean)
        Dim LogService As New LogService
        Dim Util As New UtilService

        Dim StrSQL As String = ""
        Dim DTMatriculaAtual As New DataTable
        Dim DTMatriculaAntiga As New DataTable

        ' Last year's enrollments that have a guardian, together with the guardian's name, which
        ' GetPKEE needs to find the copy.
        StrSQL = "SELECT M_Matricula.FK_Aluno, M_Matricula.PK_Matricula, M_Matricula.EncarregadoEducacao, D_EncarregadoEducacao.Nome "
        StrSQL &= "FROM  M_OfertaTurno INNER JOIN "
        StrSQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        StrSQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        StrSQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        StrSQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        StrSQL &= "D_EncarregadoEducacao ON M_Matricula.EncarregadoEducacao = D_EncarregadoEducacao.PK_EncarregadoEducacao "
        StrSQL &= "WHERE (M_Turma.AnoLectivo = @AnoLetivoAnterior) "
        StrSQL &= " AND (M_Matricula.EncarregadoEducacao <> 0 AND NOT M_Matricula.EncarregadoEducacao IS NULL) "
        StrSQL &= "GROUP BY M_Matricula.FK_Aluno, M_Matricula.PK_Matricula, M_Matricula.EncarregadoEducacao, D_EncarregadoEducacao.Nome "
        DTMatriculaAntiga = SQL.Q(cnn, StrSQL, SQL.Parameter("AnoLetivoAnterior", AnoLetivoAnterior))

        StrSQL = "SELECT M_Matricula.FK_Aluno, M_Matricula.PK_Matricula, M_Matricula.EncarregadoEducacao "
        StrSQL &= "FROM  M_OfertaTurno INNER JOIN "
        StrSQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        StrSQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        StrSQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        StrSQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        StrSQL &= "WHERE (M_Turma.AnoLectivo = @AnoLetivoAtual) "
        ' The filter keeps only enrollments whose guardian is 0 or null.
        If CopiarTudo = False Then
            StrSQL &= " AND (M_Matricula.EncarregadoEducacao = 0 OR M_Matricula.EncarregadoEducacao IS NULL) "
        End If
        StrSQL &= "GROUP BY M_Matricula.FK_Aluno, M_Matricula.PK_Matricula, M_Matricula.EncarregadoEducacao"
        DTMatriculaAtual = SQL.Q(cnn, StrSQL, SQL.Parameter("AnoLetivoAtual", AnoLetivoAtual))

        ' Each iteration creates a new guardian row, so siblings who shared one guardian end up
        ' with separate copies.
        For Each Linha As DataRow In DTMatriculaAtual.Rows
            Dim FKMatricula As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Linha, "PK_Matricula", 0)
            Dim FKAluno As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Linha, "FK_Aluno", 0)
            Dim FKEncarregadoEducacaoAntigo As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Linha, "EncarregadoEducacao", 0)

            ' Matching is by student. If the student had several enrollments last year, the first
            ' row returned supplies the guardian.
            Dim EE() As DataRow = DTMatriculaAntiga.Select("FK_Aluno = " & FKAluno & "")
            If EE Is Nothing Then Continue For
            If EE.Count <= 0 Then Continue For

            Dim PKEEAnoAnterior As Integer = EE(0).Item("EncarregadoEducacao")
            Dim NomeEE As String = EE(0).Item("Nome")
            If PKEEAnoAnterior = 0 Then Continue For

            Dim PKEENovo As Integer = 0

            'Retorna nova PK EE
            StrSQL = "INSERT INTO D_EncarregadoEducacao (Tipo, Nome, Residencia, FK_CodigoPostal, Telefone, Telemovel, Fax, Email, NIF, FK_Nacionalidade, FK_Naturalidade, FK_Distrito, FK_Concelho, FK_Freguesia, FK_FormacaoProfissional, FK_Profissao, FK_SituacaoEmprego) "
            StrSQL &= "SELECT Tipo, Nome, Residencia, FK_CodigoPostal, Telefone, Telemovel, Fax, Email, NIF, FK_Nacionalidade, FK_Naturalidade, FK_Distrito, FK_Concelho, FK_Freguesia, FK_FormacaoProfissional, FK_Profissao, FK_SituacaoEmprego "
            StrSQL &= "FROM D_EncarregadoEducacao "
            StrSQL &= "WHERE (PK_EncarregadoEducacao = @EE_Antigo)"
            ' INSERT…SELECT duplicates the old guardian row, so the new row gets its own PK with
            ' the same data.
            SQL.X(cnn, StrSQL, SQL.Parameter("EE_Antigo", PKEEAnoAnterior))
            ' The copy is found by name as the highest PK other than the original. For example,
            ' original 40 and copy 95 with the same name gives 95; no match gives 0 and the
            ' enrollment is left unchanged.
            PKEENovo = GetPKEE(NomeEE, PKEEAnoAnterior)
            If PKEENovo = 0 Then Continue For

            'Atualiza dados da matricula
            StrSQL = "UPDATE M_Matricula SET EncarregadoEducacao = @PKEENovo WHERE (PK_Matricula = @PKMatricula)"
            SQL.X(cnn, StrSQL, SQL.Parameter("PKEENovo", PKEENovo),
                  SQL.Parameter("PKMatricula", FKMatricula))

            ' EEAntigo holds the current enrollment's guardian before the update (0 when it had
            ' none), not last year's PK.
            LogService.SaveLog("COPIAR EE DO ANO LETIVO ANTERIOR", "", "FKALuno: " & FKAluno & " # FKMatricula: " & FKMatricula & " # EEAntigo: " & FKEncarregadoEducacaoAntigo & " # EENovo: " & PKEENovo & "", "", Nothing, "INOVAR", FKMatricula)
        Next

    End Sub

    ''' <summary>
    ''' Returns the highest guardian PK with the given name other than PKIgnorar. MAX over no rows
    ''' yields NULL, which becomes 0.
    ''' </summary>
    Private Function GetPKEE(ByVal Nome As String, ByVal PKIgnorar As Integer) As Integer

        Dim StrSQL As String = ""
        Dim Util As New UtilService

        StrSQL = "SELECT MAX(PK_EncarregadoEducacao) AS PK FROM D_EncarregadoEducacao WHERE (Nome = @Nome) AND (PK_EncarregadoEducacao <> @PKIgnorar) "
        Dim DT As DataTable = SQL.Q(cnn, StrSQL, SQL.Parameter("Nome", Nome), SQL.Parameter("PKIgnorar", PKIgnorar))
        If DT.Rows.Count <> 0 Then
            If Not DT.Rows(0)(0) Is DBNull.Value Then Return DT.Rows(0)(0)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Removes each enrollment in list order through MatriculaService. An exception on one PK stops
    ''' the loop, and earlier deletions stay done.
    ''' </summary>
    Public Sub DeleteMatriculas(ByVal LPKSMatricula As List(Of Integer), ByVal EnderecoIP As String, ByVal NomeUtilizador As String)
        Dim SrvMatricula As New MatriculaService

        'Apagar Matricula Aluno, adaptação a Março 2021
        For i = 0 To LPKSMatricula.Count - 1
            SrvMatricula.ApagaMatriculaAluno(LPKSMatricula(i), True, EnderecoIP, NomeUtilizador)
        Next
    End Sub
    ''' <summary>
    ''' Deletes every recovery-exam registration of the year where the student did not miss the exam
    ''' and the grade is 0. Each row is logged with its keys before it is deleted.
    ''' </summary>
    Public Sub DeleteAlunosEpocaRecuperacao(ByVal AnoLetivo As Integer, ByVal EnderecoIP As String, ByVal UtilizadorLog As String)
        Dim StrSQL As String = ""
        Dim Util As New UtilService
        Dim LogService As New LogService

        StrSQL = "SELECT PK_ProvaRecuperacao, FK_LinhaMatriculaModulo, FK_Aluno, FK_Turma, FK_Disciplina, FK_Modulo, Nota, DataNota, FK_EpocaRecuperacao, FaltouProva "
        StrSQL &= "FROM M_ProvaRecuperacao "
        StrSQL &= "WHERE (AnoLectivo = @AnoLetivo) AND (FaltouProva = 0) AND (Nota = 0)"
        Dim DT As DataTable = SQL.Q(cnn, StrSQL, SQL.Parameter("AnoLetivo", AnoLetivo))

        For Each Registo As DataRow In DT.Rows
            Dim LPK As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "PK_ProvaRecuperacao", 0)
            Dim FK_LMM As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_LinhaMatriculaModulo", 0)
            Dim FK_Aluno As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_Aluno", 0)
            Dim FK_Turma As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_Turma", 0)
            Dim FK_Disci As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_Disciplina", 0)
            Dim FK_Modulo As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_Modulo", 0)
            Dim DataNota As String = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of String)(Registo, "DataNota", "")
            Dim FK_EpocaRecuperacao As Integer = GalmelioMais.Core.Extensions.Data.DataRows.[Try](Registo, "FK_EpocaRecuperacao", 0)

            Dim Log As String = "Apagou Registo PK: " & LPK & ", FKLinhaMatriculaModulo: " & FK_LMM & ", FKALuno: " & FK_Aluno & ", FKTurma: " & FK_Turma & ", FKDisciplina: " & FK_Disci & " "
            Log &= ", FKModulo: " & FK_Modulo & ", DataNota: " & DataNota & ", FKEpoca: " & FK_EpocaRecuperacao
            ' Logging comes first, so the registration's details stay in the log after the row is
            ' gone.
            LogService.SaveLog("APAGOU INSCRICAO EPOCA RECUPERACAO", EnderecoIP, Log, "", Nothing, UtilizadorLog, LPK)
            Call ProvaRecuperacao.Delete(LPK)
        Next

    End Sub

End Class
End Namespace
