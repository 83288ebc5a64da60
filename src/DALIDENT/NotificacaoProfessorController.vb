' Exposes the NotificacaoProfessor table to data-bound pages through SubSonic. The read methods
' either run a Query over the table schema or load a collection filtered on the key. Delete and
' Destroy forward to static calls on the entity and turn the affected-row count into a Boolean.
' Insert and Update copy their flat parameters onto a fresh entity and save it. The DataObject
' attributes let designers such as ObjectDataSource find each method by its kind.
Imports SubSonic

Namespace DALIDENT
<System.ComponentModel.DataObject()> _
Public Class NotificacaoProfessorController
        Private thisSchemaLoad As NotificacaoProfessor
	Private strUserName As String = String.Empty

	Public Sub New()
	thisSchemaLoad = New NotificacaoProfessor()
	End Sub

	''' <summary>
	''' Uses the web request's user when an HttpContext exists and the thread principal otherwise. A
	''' non-empty name is cached in strUserName. An empty name, as for an anonymous user, leaves the
	''' cache empty, so every read looks the name up again.
	''' </summary>
	Protected ReadOnly Property UserName() As String
		Get
			If strUserName.Length = 0 Then
                If Not System.Web.HttpContext.Current Is Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                Return strUserName
            Else
                Return strUserName
            End If
        End Get
    End Property

	''' <summary>
	''' True marks this as the default Select method for designers. It returns every row of the
	''' table with no filter, so its cost grows with the table.
	''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As NotificacaoProfessorCollection
        Dim coll As New NotificacaoProfessorCollection()
        Dim qry As New Query(NotificacaoProfessor.Schema)
        ' LoadAndCloseReader fills the collection from the reader and then closes it, so the
        ' caller never holds an open reader.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_NotificacaoProfessor As Object) As NotificacaoProfessorCollection
        ' Filters on the primary key column and returns a collection, not a single entity. The
        ' collection holds the matching row when the key exists and is empty otherwise.
        Dim coll As NotificacaoProfessorCollection = New NotificacaoProfessorCollection().Where("PK_NotificacaoProfessor", Pk_NotificacaoProfessor).Load
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As NotificacaoProfessorCollection
        Dim coll As New NotificacaoProfessorCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_NotificacaoProfessor As Object) As Boolean
        ' Success means the static call reported exactly one affected row; any other count returns
        ' False instead of raising an error.
        Return (NotificacaoProfessor.Delete(Pk_NotificacaoProfessor) = 1)
    End Function

    ''' <summary>
    ''' The False flag makes this the non-default Delete method, so designers pick Delete over it.
    ''' Like Delete, it returns True only for a count of exactly 1.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_NotificacaoProfessor As Object) As Boolean
        Return (NotificacaoProfessor.Destroy(Pk_NotificacaoProfessor) = 1)
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_ProfessorAlunos As Int32, ByVal Fk_ProfessorProfissional As Int32, ByVal NIFProfessor As String, ByVal Data As DateTime, ByVal Assunto As String, ByVal Notificacao As String, ByVal Fk_ProfessorDestinatarioAlunos As Int32, ByVal Fk_ProfessorDestinatarioProfissional As Int32, ByVal NIFProfessorDestinatario As String, ByVal Hora As String, ByVal Apagado As Boolean, ByVal ApagadoDestinatario As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim newItem As New NotificacaoProfessor()
        newItem.Fk_ProfessorAlunos = Fk_ProfessorAlunos
        newItem.Fk_ProfessorProfissional = Fk_ProfessorProfissional
        newItem.NIFProfessor = NIFProfessor
        newItem.Data = Data
        newItem.Assunto = Assunto
        newItem.Notificacao = Notificacao
        newItem.Fk_ProfessorDestinatarioAlunos = Fk_ProfessorDestinatarioAlunos
        newItem.Fk_ProfessorDestinatarioProfissional = Fk_ProfessorDestinatarioProfissional
        newItem.NIFProfessorDestinatario = NIFProfessorDestinatario
        newItem.Hora = Hora
        newItem.Apagado = Apagado
        newItem.ApagadoDestinatario = ApagadoDestinatario
        newItem.CreatedOn = CreatedOn
        newItem.CreatedBy = CreatedBy
        newItem.ModifiedOn = ModifiedOn
        newItem.ModifiedBy = ModifiedBy
        ' Save receives the name from the UserName property above.
        newItem.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_NotificacaoProfessor As Int32, ByVal Fk_ProfessorAlunos As Int32, ByVal Fk_ProfessorProfissional As Int32, ByVal NIFProfessor As String, ByVal Data As DateTime, ByVal Assunto As String, ByVal Notificacao As String, ByVal Fk_ProfessorDestinatarioAlunos As Int32, ByVal Fk_ProfessorDestinatarioProfissional As Int32, ByVal NIFProfessorDestinatario As String, ByVal Hora As String, ByVal Apagado As Boolean, ByVal ApagadoDestinatario As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim updatedItem As New NotificacaoProfessor()
        ' MarkOld makes Save treat the object as an existing row, so the row with this key is
        ' updated instead of a new one inserted. The row is never read from the database first.
        updatedItem.MarkOld()
        updatedItem.IsLoaded = True
        ' Every column is overwritten with the passed values, so the caller must send all fields,
        ' CreatedOn and CreatedBy included. For example, Update(5, ...) with an empty Assunto
        ' stores an empty Assunto on row 5.
        updatedItem.Pk_NotificacaoProfessor = Pk_NotificacaoProfessor
        updatedItem.Fk_ProfessorAlunos = Fk_ProfessorAlunos
        updatedItem.Fk_ProfessorProfissional = Fk_ProfessorProfissional
        updatedItem.NIFProfessor = NIFProfessor
        updatedItem.Data = Data
        updatedItem.Assunto = Assunto
        updatedItem.Notificacao = Notificacao
        updatedItem.Fk_ProfessorDestinatarioAlunos = Fk_ProfessorDestinatarioAlunos
        updatedItem.Fk_ProfessorDestinatarioProfissional = Fk_ProfessorDestinatarioProfissional
        updatedItem.NIFProfessorDestinatario = NIFProfessorDestinatario
        updatedItem.Hora = Hora
        updatedItem.Apagado = Apagado
        updatedItem.ApagadoDestinatario = ApagadoDestinatario
        updatedItem.CreatedOn = CreatedOn
        updatedItem.CreatedBy = CreatedBy
        updatedItem.ModifiedOn = ModifiedOn
        updatedItem.ModifiedBy = ModifiedBy
        updatedItem.Save(UserName)
    End Sub


End Class
End Namespace
