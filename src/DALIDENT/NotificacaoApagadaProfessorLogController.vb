' Provides data-source methods over the NotificacaoApagadaProfessorLog table through SubSonic.
' Three selects fill a NotificacaoApagadaProfessorLogCollection: all rows, one key, or a
' caller-built Query. Two deletes act by key and return True only for exactly one affected row.
' Insert and Update copy their arguments onto a NotificacaoApagadaProfessorLog and save it, Update
' after marking it as an existing record. Every save passes the name from UserName, taken from the
' web request or else the thread principal and cached per instance.
Option Strict Off
Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Web
Imports SubSonic
Imports System.Data
Imports System.Data.Common

Namespace DALIDENT

    ''' <summary>
    ''' Controller class for NotificacaoApagadaProfessorLog
    ''' </summary>
    <DataObject()>
    Public Class NotificacaoApagadaProfessorLogController

        ' Preload our schema..
        Dim thisSchemaLoad As NotificacaoApagadaProfessorLog = New NotificacaoApagadaProfessorLog()
        ''' <summary>
        ''' Holds the resolved user name; stays empty, and is looked up again on each read, until a
        ''' non-empty name is found.
        ''' </summary>
        Private strUserName As String = String.Empty

        Protected ReadOnly Property UserName() As String
            Get

                If strUserName.Length = 0 Then

                    ' Use HttpContext when available.
                    If System.Web.HttpContext.Current IsNot Nothing Then

                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else

                        ' No HttpContext. Let's try Thread.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else

                    Return strUserName
                End If
            End Get
        End Property


        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchAll() As NotificacaoApagadaProfessorLogCollection

            Dim coll As New NotificacaoApagadaProfessorLogCollection()
            Dim qry As New Query(NotificacaoApagadaProfessorLog.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByID(ByVal Pk_NotificacaoApagadaProfessorLog As Object) As NotificacaoApagadaProfessorLogCollection

            ' Matches the key against the PK_NotificacaoApagadaProfessorLog column by name; a key
            ' with no row gives an empty collection.
            Dim coll As NotificacaoApagadaProfessorLogCollection = New NotificacaoApagadaProfessorLogCollection().Where("PK_NotificacaoApagadaProfessorLog", Pk_NotificacaoApagadaProfessorLog).Load()
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByQuery(ByVal qry As Query) As NotificacaoApagadaProfessorLogCollection

            Dim coll As New NotificacaoApagadaProfessorLogCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)>
        Public Function Delete(ByVal Pk_NotificacaoApagadaProfessorLog As Object) As Boolean

            ' True only for a return of exactly 1; a missing key gives 0 and therefore False.
            Return (NotificacaoApagadaProfessorLog.Delete(Pk_NotificacaoApagadaProfessorLog) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)>
        Public Function Destroy(ByVal Pk_NotificacaoApagadaProfessorLog As Object) As Boolean

            ' Flagged non-default, so data-source designers choose Delete over this Destroy path;
            ' the success test is the same.
            Return (NotificacaoApagadaProfessorLog.Destroy(Pk_NotificacaoApagadaProfessorLog) = 1)

        End Function



        ''' <summary>
        ''' Unlike the other controllers' writes, this one takes no ModifiedOn or ModifiedBy, only
        ''' CreatedOn and CreatedBy. The date comes as a DateTime while the time comes as a String,
        ''' so Hora is stored as given with no parsing or format check here.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)>
        Public Sub Insert(ByVal Utilizador As String, ByVal Ip As String, ByVal Fk_NotificacaoProfessor As Integer, ByVal Fk_ProfessorAlunos As Integer, ByVal Fk_ProfessorProfissional As Integer, ByVal NIFProfessor As String, ByVal Data As DateTime, ByVal Assunto As String, ByVal Notificacao As String, ByVal Fk_ProfessorDestinatarioAlunos As Integer, ByVal Fk_ProfessorDestinatarioProfissional As Integer, ByVal NIFProfessorDestinatario As String, ByVal Hora As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String)

            Dim item As New NotificacaoApagadaProfessorLog()

            item.Utilizador = Utilizador

            item.Ip = Ip

            item.Fk_NotificacaoProfessor = Fk_NotificacaoProfessor

            item.Fk_ProfessorAlunos = Fk_ProfessorAlunos

            item.Fk_ProfessorProfissional = Fk_ProfessorProfissional

            item.NIFProfessor = NIFProfessor

            ' A DateTime cannot be null, so a caller passing Nothing stores DateTime.MinValue in
            ' Data, and likewise in CreatedOn.
            item.Data = Data

            item.Assunto = Assunto

            item.Notificacao = Notificacao

            ' Integer keys cannot be null; a recipient that is unset arrives as 0 and is written
            ' as 0, for both destination fields.
            item.Fk_ProfessorDestinatarioAlunos = Fk_ProfessorDestinatarioAlunos

            item.Fk_ProfessorDestinatarioProfissional = Fk_ProfessorDestinatarioProfissional

            item.NIFProfessorDestinatario = NIFProfessorDestinatario

            item.Hora = Hora

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            ' The item was created new, so this Save inserts a row under the cached user name.
            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Overwrites every column of the row with key Pk_NotificacaoApagadaProfessorLog without
        ''' reading it first, so omitted values replace the stored ones instead of keeping them.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)>
        Public Sub Update(ByVal Pk_NotificacaoApagadaProfessorLog As Integer, ByVal Utilizador As String, ByVal Ip As String, ByVal Fk_NotificacaoProfessor As Integer, ByVal Fk_ProfessorAlunos As Integer, ByVal Fk_ProfessorProfissional As Integer, ByVal NIFProfessor As String, ByVal Data As DateTime, ByVal Assunto As String, ByVal Notificacao As String, ByVal Fk_ProfessorDestinatarioAlunos As Integer, ByVal Fk_ProfessorDestinatarioProfissional As Integer, ByVal NIFProfessorDestinatario As String, ByVal Hora As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String)
            Dim item As New NotificacaoApagadaProfessorLog()
            ' MarkOld and IsLoaded turn the blank item into an existing record before any column
            ' is set, so Save updates instead of inserting.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_NotificacaoApagadaProfessorLog = Pk_NotificacaoApagadaProfessorLog

            item.Utilizador = Utilizador

            item.Ip = Ip

            item.Fk_NotificacaoProfessor = Fk_NotificacaoProfessor

            item.Fk_ProfessorAlunos = Fk_ProfessorAlunos

            item.Fk_ProfessorProfissional = Fk_ProfessorProfissional

            item.NIFProfessor = NIFProfessor

            item.Data = Data

            item.Assunto = Assunto

            item.Notificacao = Notificacao

            item.Fk_ProfessorDestinatarioAlunos = Fk_ProfessorDestinatarioAlunos

            item.Fk_ProfessorDestinatarioProfissional = Fk_ProfessorDestinatarioProfissional

            item.NIFProfessorDestinatario = NIFProfessorDestinatario

            item.Hora = Hora

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            ' Single database write for the update, attributed to the cached user name.
            item.Save(UserName)
        End Sub
    End Class
End Namespace
