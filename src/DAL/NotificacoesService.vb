' Reads, writes and soft-deletes teacher-to-teacher notifications through SubSonic, and builds the
' list of teachers that can be addressed. Reading loads one teacher's received and sent rows,
' groups them by day and by the other party, and wraps each group in a DTO marked "R" or "E".
' Writing saves one record per recipient key and returns the new keys. Deleting logs a copy of the
' record, then sets either the sender or the recipient deletion flag, so the other side still sees
' it. The teacher list merges the Professor collection with the D_Professor table, but only when
' VerificaSeUsaGalmelioAlunos finds that table queryable.
Imports BriteRix.DALDTOs
Imports SubSonic
Imports BriteRix.DALIDENT
Imports BriteRix.DALIMAGENS
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Public Class NotificacoesService

    ''' <summary>
    ''' Adds all received groups first, then all sent groups. Within each part, the groups follow
    ''' date descending, as the queries return them.
    ''' </summary>
    Public Function DaListaNotificacoesDoProfessor(ByVal idProfessorProf As Integer) As List(Of DTONotificacaoProfessor)
        Dim result As New List(Of DTONotificacaoProfessor)

        ' Holds notifications addressed to this teacher. The received
        ' groups below draw from it.
        Dim listaNotificacaoProfessorRecebidas As List(Of NotificacaoProfessor) = New DALIDENT.NotificacaoProfessorCollection().Where(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioProfissional, idProfessorProf).Load().GetList()
        ' Messages this teacher sent. The sent groups filter them later on the sender-side Apagado
        ' flag.
        Dim listaNotificacaoProfessorEnviadas As List(Of NotificacaoProfessor) = New DALIDENT.NotificacaoProfessorCollection().Where(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorProfissional, idProfessorProf).Load().GetList()

        ' Each distinct combination of date, sender Alunos key and sender Profissional key among
        ' undeleted received rows becomes one group. Two senders on the same day therefore give
        ' two rows.
        Dim listaDatasRecebidas As DataTable = DALIDENT.DB.Select("Distinct " & DALIDENT.NotificacaoProfessor.Columns.Data, DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorAlunos, DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorProfissional).From(DALIDENT.NotificacaoProfessor.Schema).Where(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioProfissional).IsEqualTo(idProfessorProf).And(DALIDENT.NotificacaoProfessor.Columns.ApagadoDestinatario).IsEqualTo(0).OrderDesc(DALIDENT.NotificacaoProfessor.Columns.Data).ExecuteDataSet().Tables(0)
        Dim listaDatasEnviadas As DataTable = DALIDENT.DB.Select("Distinct " & DALIDENT.NotificacaoProfessor.Columns.Data, DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioAlunos, DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioProfissional).From(DALIDENT.NotificacaoProfessor.Schema).Where(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorProfissional).IsEqualTo(idProfessorProf).And(DALIDENT.NotificacaoProfessor.Columns.Apagado).IsEqualTo(0).OrderDesc(DALIDENT.NotificacaoProfessor.Columns.Data).ExecuteDataSet().Tables(0)


        For Each row As DataRow In listaDatasRecebidas.Rows
            Dim idProfessorAlunos As Integer = CInt(row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorAlunos))
            Dim data As Date = CDate(row.Item(DALIDENT.NotificacaoProfessor.Columns.Data))
            Dim fkProfessorProfissional As Integer = CInt(row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorProfissional))
            Dim listaNotificacoesRecebidas As List(Of NotificacaoProfessor) = New List(Of NotificacaoProfessor)

            ' A nonzero Profissional key identifies the sender, and the Alunos key is used only
            ' when it is 0. For example, a row with Alunos key 12 and Profissional key 0 collects
            ' every undeleted message from Alunos sender 12 on that day.
            If fkProfessorProfissional <> 0 Then 'Se foi enviada a uma areaAcademica
                ' GravaNotificacoes stores Now.Date, so Data carries no time part, and comparing
                ' .Date matches the grouped value.
                listaNotificacoesRecebidas = listaNotificacaoProfessorRecebidas.FindAll(Function(x) x.Fk_ProfessorProfissional = fkProfessorProfissional And x.Data.Date = data.Date And x.ApagadoDestinatario = False)
            Else 'Se foi enviada ao ID_Aluno
                listaNotificacoesRecebidas = listaNotificacaoProfessorRecebidas.FindAll(Function(x) x.Fk_ProfessorAlunos = idProfessorAlunos And x.Data.Date = data.Date And x.ApagadoDestinatario = False)
            End If

            Dim listaNotificacaoDTO As New List(Of DTONotificacoes)

            For Each notificacao In listaNotificacoesRecebidas
                ' Runs one query per notification. Only the count is used, to set the attachment
                ' flag.
                Dim coll As AnexosNotificacoesProfessoreCollection = New AnexosNotificacoesProfessoreCollection().Where(AnexosNotificacoesProfessore.Columns.Fk_NotificacaoProfessor, notificacao.Pk_NotificacaoProfessor).Load
                ' The received DTO carries the sender's keys.
                listaNotificacaoDTO.Add(New DTONotificacoes(notificacao.Pk_NotificacaoProfessor, notificacao.Fk_ProfessorAlunos, notificacao.Fk_ProfessorProfissional, notificacao.Data, "R", coll.Count > 0, notificacao.Assunto, notificacao.Notificacao, notificacao.Hora))
            Next

            result.Add(New DTONotificacaoProfessor(idProfessorAlunos, fkProfessorProfissional, data, "R", listaNotificacaoDTO))
        Next

        ' Mirrors the received loop, but groups by the recipient's keys and uses the sender-side
        ' Apagado flag instead of ApagadoDestinatario.
        For Each row As DataRow In listaDatasEnviadas.Rows
            Dim idProfessorDestinatarioAlunos As Integer = CInt(row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioAlunos))
            Dim data As Date = CDate(row.Item(DALIDENT.NotificacaoProfessor.Columns.Data))
            Dim fkProfessorProfissional As Integer = CInt(row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioProfissional))
            Dim listaNotificacoesEnviadas As List(Of NotificacaoProfessor) = New List(Of NotificacaoProfessor)

            If fkProfessorProfissional <> 0 Then 'Se foi enviada a uma areaAcademica
                listaNotificacoesEnviadas = listaNotificacaoProfessorEnviadas.FindAll(Function(x) x.Fk_ProfessorDestinatarioProfissional = fkProfessorProfissional And x.Data.Date = data.Date And x.Apagado = False)
            Else 'Se foi enviada ao ID_Aluno
                listaNotificacoesEnviadas = listaNotificacaoProfessorEnviadas.FindAll(Function(x) x.Fk_ProfessorDestinatarioAlunos = idProfessorDestinatarioAlunos And x.Data.Date = data.Date And x.Apagado = False)
            End If

            Dim listaNotificacaoDTO As New List(Of DTONotificacoes)

            For Each notificacao In listaNotificacoesEnviadas
                Dim coll As AnexosNotificacoesProfessoreCollection = New AnexosNotificacoesProfessoreCollection().Where(AnexosNotificacoesProfessore.Columns.Fk_NotificacaoProfessor, notificacao.Pk_NotificacaoProfessor).Load
                ' The sent DTO carries the recipient's keys rather than the sender's.
                listaNotificacaoDTO.Add(New DTONotificacoes(notificacao.Pk_NotificacaoProfessor, notificacao.Fk_ProfessorDestinatarioAlunos, notificacao.Fk_ProfessorDestinatarioProfissional, notificacao.Data, "E", coll.Count > 0, notificacao.Assunto, notificacao.Notificacao, notificacao.Hora))
            Next

            result.Add(New DTONotificacaoProfessor(idProfessorDestinatarioAlunos, fkProfessorProfissional, data, "E", listaNotificacaoDTO))
        Next

        Return result
    End Function

    ''' <summary>
    ''' Each dictionary key holds a recipient's Alunos and Profissional keys joined by "#", and the
    ''' value is that recipient's NIF. For example, "12 # 0" gives 12 and 0 after Trim. A key
    ''' without "#" makes Split return one element, so index 1 throws, and a non-numeric part makes
    ''' CInt throw. Records saved before such a failure stay saved.
    ''' </summary>
    Public Function GravaNotificacoes(ByVal listaIDsDocentes As Dictionary(Of String, String), ByVal assunto As String, ByVal notificacao As String, ByVal fkProfessorAlunos As Integer, ByVal fkProfessorPro As Integer, ByVal nif As String) As List(Of Integer)
        Dim listaIDs As New List(Of Integer)

        For Each KeyValuePair As KeyValuePair(Of String, String) In listaIDsDocentes
            Dim notificacaoProfessorNovo As New NotificacaoProfessor(0)
            Dim fkProfessorAlunosDestinatario As String = Trim(Split(KeyValuePair.Key, "#")(0))
            Dim fkProfessorProfissionalDestinatario As String = Trim(Split(KeyValuePair.Key, "#")(1))

            notificacaoProfessorNovo.Fk_ProfessorAlunos = fkProfessorAlunos
            notificacaoProfessorNovo.Fk_ProfessorProfissional = fkProfessorPro

            notificacaoProfessorNovo.Fk_ProfessorDestinatarioAlunos = CInt(fkProfessorAlunosDestinatario)
            notificacaoProfessorNovo.Fk_ProfessorDestinatarioProfissional = CInt(fkProfessorProfissionalDestinatario)

            notificacaoProfessorNovo.NIFProfessor = nif
            notificacaoProfessorNovo.NIFProfessorDestinatario = KeyValuePair.Value
            notificacaoProfessorNovo.Assunto = assunto
            ' Only the day goes into Data; the time of day is kept separately as text in Hora.
            notificacaoProfessorNovo.Data = Now.Date
            notificacaoProfessorNovo.Notificacao = notificacao
            ' The minute is padded but the hour is not: 9:05 becomes "9:05" and 14:30 becomes
            ' "14:30".
            notificacaoProfessorNovo.Hora = Now.Hour & ":" & IIf(Now.Minute < 10, "0", "") & Now.Minute
            notificacaoProfessorNovo.Apagado = False
            notificacaoProfessorNovo.ApagadoDestinatario = False

            notificacaoProfessorNovo.Save()


            ' Read after Save, once the inserted record holds its key. The returned list follows
            ' the dictionary's enumeration order.
            listaIDs.Add(notificacaoProfessorNovo.Pk_NotificacaoProfessor)
        Next

        Return listaIDs
    End Function

    ''' <summary>
    ''' The log row is written before the flag is changed. If idProfessor equals the sender's
    ''' Profissional key, only the sender's view is hidden; any other value hides the recipient's
    ''' view instead.
    ''' </summary>
    Public Sub ApagaNotificacao(ByVal idNotificacao As Integer, ByVal idProfessor As Integer, ByVal ip As String, ByVal utilizador As String)
        Dim notificacao As New NotificacaoProfessor(idNotificacao)

        Dim notificacaoApagada As New NotificacaoApagadaProfessorLog

        notificacaoApagada.Fk_NotificacaoProfessor = notificacao.Pk_NotificacaoProfessor
        notificacaoApagada.Fk_ProfessorAlunos = notificacao.Fk_ProfessorAlunos
        notificacaoApagada.Fk_ProfessorProfissional = notificacao.Fk_ProfessorProfissional
        notificacaoApagada.Fk_ProfessorDestinatarioAlunos = notificacao.Fk_ProfessorDestinatarioAlunos
        notificacaoApagada.Fk_ProfessorDestinatarioProfissional = notificacao.Fk_ProfessorDestinatarioProfissional
        notificacaoApagada.NIFProfessor = notificacao.NIFProfessor
        notificacaoApagada.NIFProfessorDestinatario = notificacao.NIFProfessorDestinatario
        notificacaoApagada.Assunto = notificacao.Assunto
        notificacaoApagada.Hora = notificacao.Hora
        notificacaoApagada.Ip = ip
        notificacaoApagada.Utilizador = utilizador
        notificacaoApagada.Notificacao = notificacao.Notificacao
        notificacaoApagada.Save()

        Dim notificacao2 As New NotificacaoProfessor(idNotificacao)

        If idProfessor = notificacao2.Fk_ProfessorProfissional Then
            notificacao2.Apagado = True
        Else
            notificacao2.ApagadoDestinatario = True
        End If

        notificacao2.Save()
    End Sub

    ''' <summary>
    ''' Returns False when querying D_Professor over the identification provider's connection throws
    ''' for any reason. The rows are discarded, because only whether the query runs matters.
    ''' </summary>
    Public Function VerificaSeUsaGalmelioAlunos() As Boolean
        Dim strQuery As String = "SELECT top(10) * FROM D_Professor"

        Try
            Dim test As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, strQuery, SQL.EmptyParam)
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Merges NIFs from the Professor collection and, when available, from D_Professor into one
    ''' entry per NIF that has a nonblank name.
    ''' </summary>
    Public Function DaListaProfessoresAlunosEProfissional() As List(Of DTOProfessoresNotificacoes)

        Dim result As New List(Of DTOProfessoresNotificacoes)

        Dim usaGalmelioAlunos As Boolean = VerificaSeUsaGalmelioAlunos()

        Dim listaProf As List(Of Professor) = New ProfessorCollection().Load.GetList()

        ' Gathers the NumeroContribuinte values of the Professor collection.
        Dim listaPro As List(Of String) = listaProf.Distinct(Of String)(DALIDENT.Professor.Columns.NumeroContribuinte).ToList()

        'A tabela de professores dos alunos pode nao existir
        Dim tableProfessorIDAluno As New DataTable
        Dim listaProAlunos As New List(Of String)

        ' D_Professor is read only when the probe above succeeded; otherwise the table and list
        ' stay empty.
        If usaGalmelioAlunos Then
            Dim strQuery As String = "SELECT PK_Professor, Nome, NumeroContribuinte FROM D_Professor"
            tableProfessorIDAluno = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, strQuery, SQL.EmptyParam)
            listaProAlunos = tableProfessorIDAluno.Distinct(Of String)("NumeroContribuinte").ToList()
        End If

        listaPro.AddRange(listaProAlunos)

        Dim listaProfessores As New List(Of String)

        ' Removes duplicates across both sources and keeps first-seen order. Contains makes this
        ' quadratic in the number of NIFs.
        For Each professor In listaPro
            If Not listaProfessores.Contains(professor) Then
                listaProfessores.Add(professor)
            End If
        Next

        For Each professor In listaProfessores
            ' Nothing NIFs are skipped.
            If professor IsNot Nothing Then

                ' Find returns the first matching Professor, or Nothing when the NIF comes only
                ' from D_Professor.
                Dim nomeProf As Professor = listaProf.Find(Function(x) x.NumeroContribuinte = professor)
                Dim listaAlunos As DataRow() = Nothing

                If usaGalmelioAlunos Then
                    ' Single quotes are doubled so that a quote inside the NIF is read literally
                    ' by the DataTable filter expression.
                    listaAlunos = tableProfessorIDAluno.Select("NumeroContribuinte = '" & professor.Replace("'", "''") & "'")
                End If

                Dim idPro As Integer = 0
                Dim idAluno As Integer = 0
                Dim nome As String = ""

                If nomeProf IsNot Nothing Then
                    idPro = nomeProf.Pk_Professor
                    nome = nomeProf.Nome
                End If

                ' Keys that are not found stay 0. The name from the Professor collection wins, and
                ' the D_Professor name is used only when the first is empty. For example, a NIF
                ' found only in D_Professor with PK 7 yields idPro 0 and idAluno 7.
                If listaAlunos IsNot Nothing Then
                    If listaAlunos.Count > 0 Then
                        idAluno = CInt(listaAlunos(0).Item("PK_Professor"))
                        If nome = "" Then
                            nome = CStr(listaAlunos(0).Item("Nome"))
                        End If
                    End If
                End If

                ' Entries whose name is empty or whitespace are left out of the result.
                If Trim(nome) <> "" Then
                    result.Add(New DTOProfessoresNotificacoes(idPro, idAluno, nome, professor))
                End If
            End If
        Next

        Return result

    End Function

End Class
End Namespace
