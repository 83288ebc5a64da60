' Merges and cleans up teacher records spread over three connections: the user database passed as
' cnnU, cnnIdent holding D_Professor and the D_LigacaoUtilizadorProfessor links, and cnn holding
' P_Professor and the M_ProfessorTurno service rows. VerificaUtilizador walks a login's accounts
' newest first, deletes accounts that have no link or profile, and asks VerificaProfessor whether
' linked teachers still have service. Teachers without service get their link negated and are
' flagged Apagado. CorrigeDocentesDuplicados finds name-and-NIF duplicates created since a given
' day and passes each group to VerificaProfessorDuplicado, which flags the members without
' service. UpdateDocentesEscolasExportamMISI_Dordazo copies missing teachers into P_Professor, and
' SwitchDocente moves every reference of one teacher id to another.
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports ServiceStack.Text
Imports GalmelioServices.GLOBAL_
Imports System.Security.Cryptography
Imports BriteRix.ServiceGalmelioMais
Imports BriteRix.SPP
Imports SisoDb

Namespace DAL
    Partial Public Class AuxiliosService
#Region "Unificar Docentes"
        ''' <summary>
        ''' Reduces the accounts sharing one Login to a single account, then reduces that login's
        ''' 'Pessoal Docente' profiles in GalmelioAlunos to one.
        ''' </summary>
        Private Sub VerificaUtilizador(ByVal Login As String, ByVal cnnU As String)
            Dim StrSql As String = ""
            Dim util As New UtilService
            Dim DT As DataTable

            ' Because of the left joins, an account yields one row per profile link, and one row
            ' with a null PK_UtilizadorNoPerfil when it has none. Ordering by PK_Utilizador
            ' descending puts the newest account first and the oldest last.
            StrSql = "SELECT Utilizador.*, PK_UtilizadorNoPerfil "
            StrSql += "FROM Utilizador left JOIN UtilizadorNoPerfil ON Utilizador.PK_Utilizador = UtilizadorNoPerfil.FK_Utilizador left JOIN PerfilDaAplicacao ON UtilizadorNoPerfil.FK_PerfilDaAplicacao = PerfilDaAplicacao.PK_PerfilDaAplicacao left JOIN Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao  "
            StrSql += "WHERE (Utilizador.Login = @Login) "
            StrSql += "ORDER BY Utilizador.PK_Utilizador DESC"
            DT = SQL.Q(cnnU, StrSql, SQL.Parameter("Login", Login))

            Dim SubUtilizador As Integer = 1
            Dim VerificaOutros As Boolean = False
            ' Example: account 30 with profiles p1 and p2, and account 12 with p3, give rows
            ' 30/p1, 30/p2, 12/p3. VerificaOutros is overwritten on every row, so only the check
            ' on 30/p2 decides whether account 12 is handled. An account can reach ApagaUtilizador
            ' once per row, and the later calls find nothing left to delete.
            For Each DR As DataRow In DT.Rows
                ' The rows of the last account (lowest PK) are only processed when a teacher check
                ' has reported other service. Otherwise that account is the one that stays.
                If CInt(DR("PK_Utilizador")) = CInt(DT.Rows(DT.Rows.Count - 1)("PK_Utilizador")) AndAlso VerificaOutros = False Then Exit For
                Dim PKUtilizador, PKUtilizadorPerfil As Integer
                PKUtilizador = DR("PK_Utilizador")
                PKUtilizadorPerfil = 0
                If Not DR("PK_UtilizadorNoPerfil") Is DBNull.Value Then PKUtilizadorPerfil = DR("PK_UtilizadorNoPerfil")

                ' The links are fetched again for every row. Links negated while an earlier
                ' profile row of the same account was handled no longer match FK_Utilizador.
                ' Highest FK_Professor comes first, so the link VerificaProfessor leaves untouched
                ' is the lowest teacher id.
                StrSql = "SELECT PK_LigacaoUtilizadorProfessor, FK_Utilizador, FK_Professor FROM D_LigacaoUtilizadorProfessor WHERE (FK_Utilizador = @FKUtilizador) ORDER BY FK_Professor DESC"
                Dim DTLigacao As DataTable = SQL.Q(cnnIdent, StrSql, SQL.Parameter("FKUtilizador", PKUtilizador))

                ' A null profile can only come from a left join that found no profile at all. So
                ' this branch removes accounts that either have no teacher link or have no
                ' profiles.
                If DTLigacao.Rows.Count = 0 OrElse PKUtilizadorPerfil = 0 Then
                    ApagaUtilizador(PKUtilizador, cnnU)
                Else
                    ' True means a lone link or a teacher that still has service was seen, and
                    ' that lets the loop go on to the oldest account.
                    VerificaOutros = VerificaProfessor(DTLigacao, PKUtilizadorPerfil, cnnU)
                End If
                SubUtilizador += 1

            Next

            ' This runs after the deletions above, so it only sees profile links of accounts that
            ' still exist, limited to the named profile and application, newest first.
            StrSql = "SELECT PK_UtilizadorNoPerfil "
            StrSql += "FROM Utilizador left JOIN UtilizadorNoPerfil ON Utilizador.PK_Utilizador = UtilizadorNoPerfil.FK_Utilizador left JOIN PerfilDaAplicacao ON UtilizadorNoPerfil.FK_PerfilDaAplicacao = PerfilDaAplicacao.PK_PerfilDaAplicacao left JOIN Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao "
            StrSql += "WHERE (Utilizador.Login = @Login) and  (perfildaaplicacao.nome = 'Pessoal Docente') AND (aplicacao.nome = 'InovarAlunos') "
            StrSql += "ORDER BY PK_UtilizadorNoPerfil DESC "
            DT = SQL.Q(cnnU, StrSql, SQL.Parameter("Login", Login))

            Dim SubUtilizadorPerfil As Integer = 1
            For Each DR As DataRow In DT.Rows
                ' Skipping the last row keeps the lowest PK_UtilizadorNoPerfil. Example: rows 90,
                ' 75 and 40 delete 90 and 75 and keep 40. A single row is kept, and an empty
                ' result deletes nothing.
                If SubUtilizadorPerfil = DT.Rows.Count Then Continue For
                Dim SqlD As String = "DELETE FROM UtilizadorNoPerfil WHERE (PK_UtilizadorNoPerfil = " & DR("PK_UtilizadorNoPerfil") & ") "
                SQL.X(cnnU, SqlD, SQL.EmptyParam)
                SubUtilizadorPerfil += 1
            Next
        End Sub
        ''' <summary>
        ''' Profile links are removed before the user row, so no UtilizadorNoPerfil row still points
        ''' at the account when it is deleted.
        ''' </summary>
        Private Sub ApagaUtilizador(ByVal PKUtilizador As Integer, ByVal cnnU As String)
            Dim StrSql As String = "DELETE FROM UtilizadorNoPerfil WHERE (FK_Utilizador = @PKUtilizador) "
            SQL.X(cnnU, StrSql, SQL.Parameter("PKUtilizador", PKUtilizador))
            StrSql = "DELETE FROM Utilizador WHERE (PK_Utilizador = @PKUtilizador) "
            SQL.X(cnnU, StrSql, SQL.Parameter("PKUtilizador", PKUtilizador))
        End Sub
        ''' <summary>
        ''' Every link except the last is checked against M_ProfessorTurno. A teacher with no
        ''' service rows has its link negated, its D_Professor row flagged Apagado, and the caller's
        ''' profile link deleted. A teacher with service only sets TemOutros. The return value tells
        ''' VerificaUtilizador whether to carry on to the oldest account.
        ''' </summary>
        Private Function VerificaProfessor(ByVal DTLigacao As DataTable, ByVal PKUtilizadorPerfil As Integer, ByVal cnnU As String) As Boolean
            Dim StrSql As String = ""
            Dim SubProfessor As Integer = 1
            Dim TemOutros As Boolean = False
            Dim util As New UtilService
            For Each DR As DataRow In DTLigacao.Rows
                ' The final link is never checked or changed, so it is the teacher that stays. A
                ' lone link returns True at once; otherwise the result says whether any earlier
                ' teacher had service. Example: links to teachers 50 and 20, where 50 has no
                ' service: 50 is retired and False is returned on reaching 20.
                If SubProfessor = DTLigacao.Rows.Count Then
                    If SubProfessor = 1 Then Return True
                    Return TemOutros
                End If
                Dim PKUtilizador As Integer = DR("FK_Utilizador")
                Dim PKProfessor As Integer = DR("FK_Professor")
                Dim PKLigacao As Integer = DR("PK_LigacaoUtilizadorProfessor")

                StrSql = "SELECT PK_ProfessorTurno FROM M_ProfessorTurno WHERE (FK_Professor = @FKProfessor) GROUP BY PK_ProfessorTurno "
                ' Service rows live in cnn while the links live in cnnIdent. Only whether any row
                ' comes back matters; GROUP BY just makes the keys distinct.
                Dim DTInfo As DataTable = SQL.Q(cnn, StrSql, SQL.Parameter("FKProfessor", PKProfessor))

                If DTInfo.Rows.Count = 0 Then
                    's - substituir os dois docentes que já não têm nada por uns trocados que vão ser apagados posteriormente
                    StrSql = "UPDATE D_LigacaoUtilizadorProfessor SET FK_Utilizador = " & -1 * PKUtilizador & ", FK_Professor = " & -1 * PKProfessor & " WHERE (PK_LigacaoUtilizadorProfessor = " & PKLigacao & ")"
                    SQL.X(cnnIdent, StrSql, SQL.EmptyParam)

                    'e - apagar os professores ao qual estão associados, para a próxima vez que for copiado não vir para o profissional (no momento da cópia o Rondas vai ver esses apagados e removê-los do profissional)
                    StrSql = "UPDATE D_Professor SET Apagado = 1, ModifiedOn = GETDATE(), ModifiedBy = 'AUXILIO PROFISSIONAL UTILIZADORES' WHERE (PK_Professor = " & PKProfessor & ") "
                    SQL.X(cnnIdent, StrSql, SQL.EmptyParam)

                    'z - apagar o utilizadorConsola que era para ser apagado para o GalmelioMais (1/12/2021)
                    Dim SqlU As String = "DELETE FROM UtilizadorNoPerfil WHERE (PK_UtilizadorNoPerfil = @PKUtilizadorPerfil) "
                    ' Every teacher without service deletes this same profile link, so at most the
                    ' first of these deletions removes a row.
                    SQL.X(cnnU, SqlU, SQL.Parameter("PKUtilizadorPerfil", PKUtilizadorPerfil))

                Else
                    ' A teacher with service is left fully linked, and its account keeps the
                    ' profile.
                    TemOutros = True
                End If

                SubProfessor += 1
            Next
            ' Reached only with an empty table, which VerificaUtilizador never passes because it
            ' deletes those accounts first. In that case False is returned.
            Return TemOutros
        End Function

#End Region

#Region "Corrigir Docentes duplicados"
        ''' <summary>
        ''' Only teachers created on or after the given day are grouped. The time of day in
        ''' DiaAtualizacao is dropped, so the whole day counts.
        ''' </summary>
        Private Sub CorrigeDocentesDuplicados(ByVal DiaAtualizacao As DateTime)
            Dim util As New UtilService
            Dim Ano As Integer = DiaAtualizacao.Year
            Dim Mes As Integer = DiaAtualizacao.Month
            Dim Dia As Integer = DiaAtualizacao.Day

            ' The zero padding builds a yyyyMMdd string, for example month 3 and day 5 become 03
            ' and 05. SQL Server reads that form the same way whatever the language settings are.
            Dim Data As String = Ano & If(Mes < 10, "0", "") & Mes & If(Dia < 10, "0", "") & Dia

            ' Groups non-deleted teachers by name and NIF and keeps groups with more than one row.
            ' count(nome) ignores NULL names, so rows whose Nome is NULL never form a group.
            Dim StrSql As String = "SELECT Nome, NumeroContribuinte "
            StrSql += "FROM D_Professor "
            StrSql += "where (CreatedOn >= '" & Data & "') and (Apagado = 0) "
            StrSql += "group by nome, NumeroContribuinte "
            StrSql += "having count(nome)>1 "
            StrSql += "order by nome "
            Dim DT As DataTable = SQL.Q(cnnIdent, StrSql, SQL.EmptyParam)

            For Each dr As DataRow In DT.Rows
                VerificaProfessorDuplicado(dr("Nome"), dr("NumeroContribuinte"))
            Next
        End Sub
        Private Sub VerificaProfessorDuplicado(ByVal nome As String, ByVal NIF As String)
            Dim StrSql As String = ""
            Dim util As New UtilService
            Dim DT As DataTable
            'ver os duplicados
            StrSql = "SELECT * FROM D_Professor WHERE (Nome = @nome) AND (NumeroContribuinte = @NIF) "
            DT = SQL.Q(cnnIdent, StrSql, SQL.Parameter("nome", nome), SQL.Parameter("NIF", NIF))

            ' No row is held back: each duplicate without service rows in M_ProfessorTurno is
            ' flagged, so if none has service, all of them are flagged.
            For Each dr As DataRow In DT.Rows
                Dim PK As Integer = dr("PK_Professor")
                'verificar se tem servico no profissional
                StrSql = "SELECT PK_ProfessorTurno FROM M_ProfessorTurno WHERE (FK_Professor = @PK) GROUP BY PK_ProfessorTurno "
                Dim DTInfo As DataTable = SQL.Q(cnn, StrSql, SQL.Parameter("PK", PK))

                If DTInfo.Rows.Count = 0 Then

                    's - substituir as ligacoes que vão no Rondas
                    StrSql = "UPDATE D_LigacaoUtilizadorProfessor SET FK_Professor = " & -1 * PK & " WHERE (FK_Professor = " & PK & ")"
                    SQL.X(cnnIdent, StrSql, SQL.EmptyParam)

                    'e - apagar os professores ao qual estão associados, para a próxima vez que for copiado não vir para o profissional (no momento da cópia o Rondas vai ver esses apagados e removê-los do profissional)
                    StrSql = "UPDATE D_Professor SET Apagado = 1, ModifiedOn = GETDATE(), ModifiedBy = 'AUXILIO PROFISSIONAL UTILIZADORES' WHERE (PK_Professor = " & PK & ") "
                    SQL.X(cnnIdent, StrSql, SQL.EmptyParam)

                End If

            Next
        End Sub
#End Region

#Region "Update Docentes Exportam MISI - Escola Dordazo"
        ''' <summary>
        ''' Inserts into P_Professor on cnn each D_Professor row from cnnIdent whose PK_Professor is
        ''' not already there, keeping the same key.
        ''' </summary>
        Public Sub UpdateDocentesEscolasExportamMISI_Dordazo()
            Dim StrSql As String = ""
            Dim util As New UtilService
            Dim PKProfessores As New List(Of Integer)
            Dim DTProf As New DataTable

            StrSql = "SELECT PK_Professor FROM P_Professor "
            DTProf = SQL.Q(cnn, StrSql, SQL.EmptyParam)
            PKProfessores = DTProf.Distinct("PK_Professor").ToList()
            ' The -1 keeps the list given to BuildIN from being empty when P_Professor has no
            ' rows.
            If PKProfessores.Count = 0 Then PKProfessores.Add(-1)

            StrSql = "SELECT * FROM D_Professor WHERE (PK_Professor NOT IN " & UtilService.BuildIN(PKProfessores, "") & ") "
            Dim DT As DataTable = SQL.Q(cnnIdent, StrSql, SQL.EmptyParam)

            For Each DR As DataRow In DT.Rows
                StrSql = "INSERT INTO P_Professor (PK_Professor, Nome, NomeReduzido, NumeroContribuinte, Email, Apagado, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, Telefone, ProfessorExterno, NumeroIdentificacao) "
                ' Nome and NomeReduzido have apostrophes removed, while NIF, email, phone and
                ' NumID have them doubled, which is the SQL escape for a quote inside a literal.
                StrSql &= "VALUES (" & DR("PK_Professor") & ", '" & Replace(DR.Try(Of String)("Nome", ""), "'", "") & "', '" & Replace(DR.Try("NomeReduzido"), "'", "") & "', '" & Replace(DR.Try(Of String)("NumeroContribuinte", ""), "'", "''") & "', '" & Replace(DR.Try(Of String)("EMAIL", ""), "'", "''") & "', "
                ' Booleans are written as 1 or 0, FK_Escola is always 1, and both audit pairs get
                ' GETDATE() and the same fixed author. ProfessorExternoEscola and NumID feed
                ' ProfessorExterno and NumeroIdentificacao.
                StrSql += If(DR.Try(Of Boolean)("Apagado", True), 1, 0) & ", 1, GETDATE(), 'AUXILIO GALMELIO DOCENTES DORDAZO', GETDATE(), 'AUXILIO GALMELIO DOCENTES DORDAZO', '" & Replace(DR.Try(Of String)("Telefone", ""), "'", "''") & "', " & If(DR.Try(Of Boolean)("ProfessorExternoEscola", True), 1, 0) & ", '" & Replace(DR.Try(Of String)("NumID", ""), "'", "''") & "')"
                SQL.X(cnn, StrSql, SQL.EmptyParam)
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Moves every reference from IDProfessorOriginal to IDProfessorFinal, first in cnn and
        ''' then in cnnIdent, each database's rows first getting the original id in the matching
        ''' _Deleted columns. Each step is a separate batch, so a failure part way leaves the earlier
        ''' batches applied.
        ''' </summary>
        Public Sub SwitchDocente(ByVal IDProfessorOriginal As Integer, ByVal NomePOriginal As String, ByVal IDProfessorFinal As Integer, ByVal NomePFinal As String, ByVal IP As String, ByVal Utilizador As String)
            Dim StrSql As String = ""
            Dim util As New UtilService
            Dim LogS As New LogService

            ' The merge is logged before any update, so the log entry exists even if a later batch
            ' fails.
            LogS.SaveLog("AUXILIO UNIFICOU DOCENTE", IP, "Unificou o Docente:'" & NomePOriginal & "' PKOriginal:'" & IDProfessorOriginal & "' com o Docente:'" & NomePFinal & "' PKFinal:'" & IDProfessorFinal & "'", "", Nothing, Utilizador, IDProfessorOriginal)

            ' Only the original teacher's rows with a NULL _Deleted column are written, before they
            ' are repointed below, so a column filled by an earlier merge keeps that id. The FCT
            ' orientador's old column is FK_ProfessorOrientador_Unused.
            StrSql = "UPDATE A_FichaAlunoApoio SET FK_ProfessorApoio_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorApoio = @IDProfessorOriginal AND FK_ProfessorApoio_Deleted IS NULL); "
            StrSql += "UPDATE A_SumarioApoioApagado SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE A_SumarioApoioIndividual SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE D_CalendarioEpocaRecuperacao SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE M_ActasDireccaoCurso SET FK_Presidente_Deleted = @IDProfessorOriginal WHERE (FK_Presidente = @IDProfessorOriginal AND FK_Presidente_Deleted IS NULL); "
            StrSql += "UPDATE M_ActasDireccaoCurso SET FK_Secretario_Deleted = @IDProfessorOriginal WHERE (FK_Secretario = @IDProfessorOriginal AND FK_Secretario_Deleted IS NULL); "
            StrSql += "UPDATE M_EquipaPedagogicaActas SET FK_Presidente_Deleted = @IDProfessorOriginal WHERE (FK_Presidente = @IDProfessorOriginal AND FK_Presidente_Deleted IS NULL); "
            StrSql += "UPDATE M_EquipaPedagogicaActas SET FK_Secretario_Deleted = @IDProfessorOriginal WHERE (FK_Secretario = @IDProfessorOriginal AND FK_Secretario_Deleted IS NULL); "
            StrSql += "UPDATE M_LinhaMatriculaRegistoAvaliacao SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE M_MatriculaAlunoFCT SET FK_ProfessorOrientador_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorOrientador_Unused = @IDProfessorOriginal AND FK_ProfessorOrientador_Deleted IS NULL); "
            StrSql += "UPDATE M_MatriculaAlunoPAP SET FK_ProfessorOrientador_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorOrientador = @IDProfessorOriginal AND FK_ProfessorOrientador_Deleted IS NULL); "
            StrSql += "UPDATE M_MatriculaComportamentoAluno SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE M_ProfessorTurno SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE M_ProfessorTurno SET FK_ProfessorSubstitui_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorSubstitui = @IDProfessorOriginal AND FK_ProfessorSubstitui_Deleted IS NULL); "
            StrSql += "UPDATE M_Turma SET FK_ProfessorDirectorCurso_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorDirectorCurso = @IDProfessorOriginal AND FK_ProfessorDirectorCurso_Deleted IS NULL); "
            StrSql += "UPDATE M_Turma SET FK_ProfessorDirectorTurma_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorDirectorTurma = @IDProfessorOriginal AND FK_ProfessorDirectorTurma_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorAgenda SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorCargaHoraria SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSinteses SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSintesesFaltas SET FK_ProfessorSintese_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorSintese = @IDProfessorOriginal AND FK_ProfessorSintese_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSumario SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSumarioApagado SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSumarioLog SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL); "
            StrSql += "UPDATE P_ProfessorSumarioLog SET FK_ProfessorInicial_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorInicial = @IDProfessorOriginal AND FK_ProfessorInicial_Deleted IS NULL); "
            StrSql += "UPDATE P_SumarioDTurmaDCurso SET FK_Professor_Deleted = @IDProfessorOriginal WHERE (FK_Professor = @IDProfessorOriginal AND FK_Professor_Deleted IS NULL) "
            SQL.X(cnn, StrSql, SQL.Parameter("IDProfessorOriginal", IDProfessorOriginal))

            ' This batch must run after the one above, because once repointed no row matches the
            ' original id any more. Example: merging 17 into 42 sets a director's _Deleted to 17
            ' and then its FK to 42. A later merge of 42 into 99 keeps 17 in _Deleted.
            StrSql = "UPDATE A_FichaAlunoApoio SET FK_ProfessorApoio = @IDProfessorFinal  WHERE (FK_ProfessorApoio = @IDProfessorOriginal); "
            StrSql += "UPDATE A_SumarioApoioApagado SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE A_SumarioApoioIndividual SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE D_CalendarioEpocaRecuperacao SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE M_ActasDireccaoCurso SET FK_Presidente = @IDProfessorFinal  WHERE (FK_Presidente = @IDProfessorOriginal); "
            StrSql += "UPDATE M_ActasDireccaoCurso SET FK_Secretario = @IDProfessorFinal  WHERE (FK_Secretario = @IDProfessorOriginal); "
            StrSql += "UPDATE M_EquipaPedagogicaActas SET FK_Presidente = @IDProfessorFinal  WHERE (FK_Presidente = @IDProfessorOriginal); "
            StrSql += "UPDATE M_EquipaPedagogicaActas SET FK_Secretario = @IDProfessorFinal  WHERE (FK_Secretario = @IDProfessorOriginal); "
            StrSql += "UPDATE M_LinhaMatriculaRegistoAvaliacao SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE M_MatriculaAlunoFCTEstagio SET FK_ProfessorOrientador = @IDProfessorFinal  WHERE (FK_ProfessorOrientador = @IDProfessorOriginal); "
            StrSql += "UPDATE M_MatriculaAlunoPAP SET FK_ProfessorOrientador = @IDProfessorFinal  WHERE (FK_ProfessorOrientador = @IDProfessorOriginal); "
            StrSql += "UPDATE M_MatriculaComportamentoAluno SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE M_ProfessorTurno SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE M_ProfessorTurno SET FK_ProfessorSubstitui = @IDProfessorFinal  WHERE (FK_ProfessorSubstitui = @IDProfessorOriginal); "
            StrSql += "UPDATE M_Turma SET FK_ProfessorDirectorCurso = @IDProfessorFinal  WHERE (FK_ProfessorDirectorCurso = @IDProfessorOriginal); "
            StrSql += "UPDATE M_Turma SET FK_ProfessorDirectorTurma = @IDProfessorFinal  WHERE (FK_ProfessorDirectorTurma = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorAgenda SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorCargaHoraria SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSinteses SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSintesesFaltas SET FK_ProfessorSintese = @IDProfessorFinal  WHERE (FK_ProfessorSintese = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSumario SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSumarioApagado SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSumarioLog SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal); "
            StrSql += "UPDATE P_ProfessorSumarioLog SET FK_ProfessorInicial = @IDProfessorFinal  WHERE (FK_ProfessorInicial = @IDProfessorOriginal); "
            StrSql += "UPDATE P_SumarioDTurmaDCurso SET FK_Professor = @IDProfessorFinal  WHERE (FK_Professor = @IDProfessorOriginal) "
            SQL.X(cnn, StrSql, SQL.Parameter("IDProfessorFinal", IDProfessorFinal), SQL.Parameter("IDProfessorOriginal", IDProfessorOriginal))

            Dim TemNaDBProfissional As Boolean = False
            ' The SELECT only probes for the table. Any exception, not just a missing table,
            ' leaves TemNaDBProfissional False, and the calendar updates are then left out of both
            ' cnnIdent batches.
            Try
                SQL.X(cnnIdent, "SELECT * FROM P_CalendarioReunioesProfissional", SQL.EmptyParam)
                TemNaDBProfissional = True
            Catch ex As Exception
                TemNaDBProfissional = False
            End Try

            ' Same rule as the cnn batches: the _Deleted columns on cnnIdent are filled before the
            ' repointing batch that follows.
            StrSql = "UPDATE P_NotificacaoProfessor SET FK_ProfessorProfissional_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorProfissional = @IDProfessorOriginal AND FK_ProfessorProfissional_Deleted IS NULL); "
            StrSql += "UPDATE P_NotificacaoProfessor SET FK_ProfessorDestinatarioProfissional_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorDestinatarioProfissional = @IDProfessorOriginal AND FK_ProfessorDestinatarioProfissional_Deleted IS NULL); "
            If TemNaDBProfissional Then
                StrSql += "UPDATE P_CalendarioReunioesProfissional SET FK_ProfessorPresidente_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorPresidente = @IDProfessorOriginal AND FK_ProfessorPresidente_Deleted IS NULL); "
                StrSql += "UPDATE P_CalendarioReunioesProfissional SET FK_ProfessorSecretario_Deleted = @IDProfessorOriginal WHERE (FK_ProfessorSecretario = @IDProfessorOriginal AND FK_ProfessorSecretario_Deleted IS NULL) "
            End If
            SQL.X(cnnIdent, StrSql, SQL.Parameter("IDProfessorOriginal", IDProfessorOriginal))

            ' The first statement puts IDProfessorFinal into the text, which as an Integer is just
            ' digits. The rest use the parameter, so both forms write the same value.
            StrSql = "UPDATE P_NotificacaoProfessor SET FK_ProfessorProfissional = " & IDProfessorFinal & " WHERE (FK_ProfessorProfissional = @IDProfessorOriginal); "
            StrSql += "UPDATE P_NotificacaoProfessor SET FK_ProfessorDestinatarioProfissional = @IDProfessorFinal WHERE (FK_ProfessorDestinatarioProfissional = @IDProfessorOriginal); "
            If TemNaDBProfissional Then
                StrSql += "UPDATE P_CalendarioReunioesProfissional SET FK_ProfessorPresidente = @IDProfessorFinal WHERE (FK_ProfessorPresidente = @IDProfessorOriginal); "
                StrSql += "UPDATE P_CalendarioReunioesProfissional SET FK_ProfessorSecretario = @IDProfessorFinal WHERE (FK_ProfessorSecretario = @IDProfessorOriginal) "
            End If
            SQL.X(cnnIdent, StrSql, SQL.Parameter("IDProfessorFinal", IDProfessorFinal), SQL.Parameter("IDProfessorOriginal", IDProfessorOriginal))


        End Sub
#Region "Corrige Falhas Encriptacao"
        ''' <summary>
        ''' Checks the given pw against the password GeraPasswordDiaria returns. On a mismatch it
        ''' returns the invalid-password text. On a match it returns the success text, and the
        ''' password check is the only step performed.
        ''' </summary>
        Public Function CorrigeFalhaNaIncriptacao(ByVal pw As String, ByVal cnnU As String) As String

            Dim auxService As New UtilService
            Dim Senha As String = auxService.GeraPasswordDiaria()
            If pw <> Senha Then
                Return "Password inválida."
            End If

            Return "Auxilio executado com sucesso"
        End Function
#End Region

    End Class
End Namespace
