Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.NomeAnoEscolar
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class NomeAnoEscolarController

    ' Preload our schema..
    Dim thisSchemaLoad As NomeAnoEscolar = New NomeAnoEscolar()
    ''' <summary>
    ''' Per-instance cache of the acting user's name; empty means it has not been read yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Gets the name of the user.
    ''' </summary>
    ''' <value>The name of the user.</value>
    Protected ReadOnly Property UserName() As String
        Get
            ' An empty name, as for an anonymous user, is never kept, so every access repeats the
            ' lookup.
            If strUserName.Length = 0 Then
                ' Without a web request, the name comes from the thread principal.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property

#Region "CRUD Methods"

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As NomeAnoEscolarCollection
        Dim coll As NomeAnoEscolarCollection = New NomeAnoEscolarCollection()
        Dim qry As Query = New Query(NomeAnoEscolar.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_NomeAnoEscolar"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_NomeAnoEscolar As Object) As NomeAnoEscolarCollection
        ' Yields a collection that is empty when the key matches no row; it does not return a
        ' single record.
        Dim coll As NomeAnoEscolarCollection = New NomeAnoEscolarCollection().Where("PK_NomeAnoEscolar", Pk_NomeAnoEscolar).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As NomeAnoEscolarCollection
        Dim coll As NomeAnoEscolarCollection = New NomeAnoEscolarCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_NomeAnoEscolar"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_NomeAnoEscolar As Object) As Boolean
        ' Succeeds only when exactly one row was affected; a key that matches nothing returns
        ' False.
        Return (ActiveRecord(Of NomeAnoEscolar).Delete(Pk_NomeAnoEscolar) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_NomeAnoEscolar"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_NomeAnoEscolar As Object) As Boolean
        ' Data-bound controls use Delete by default, not this method.
        Return (ActiveRecord(Of NomeAnoEscolar).Destroy(Pk_NomeAnoEscolar) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Designacao As String, ByVal OrdemNoNivel As Integer, ByVal Fk_NivelEnsino As Integer)
        Dim item As NomeAnoEscolar = New NomeAnoEscolar()
        item.Designacao = Designacao
        item.OrdemNoNivel = OrdemNoNivel
        item.Fk_NivelEnsino = Fk_NivelEnsino

        ' Passing the user name to Save records that user against the change.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_NomeAnoEscolar As Integer, ByVal Designacao As String, ByVal OrdemNoNivel As Integer, ByVal Fk_NivelEnsino As Integer)
        Dim item As NomeAnoEscolar = New NomeAnoEscolar()

        ' Without MarkOld, Save would insert a new row instead of updating this one.
        item.MarkOld()
        item.IsLoaded = True
        ' The key selects the row. Nothing is read beforehand, so every column set below replaces
        ' the stored value.
        item.Pk_NomeAnoEscolar = Pk_NomeAnoEscolar
        item.Designacao = Designacao
        item.OrdemNoNivel = OrdemNoNivel
        item.Fk_NivelEnsino = Fk_NivelEnsino
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
