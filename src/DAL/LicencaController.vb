' Exposes the Licenca table to data-bound controls through SubSonic. Reads load collections from a
' query reader, and deletes go by PK_Licenca through ActiveRecord, reporting success only for one
' affected row. Insert and Update build a fresh record from their arguments and call Save with a
' user name cached per controller instance.
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class LicencaController
    ' Preload the schema...
    Dim thisSchemaLoad As Licenca = New Licenca()
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The first non-empty name found is kept; while the cache is empty, each access reads
            ' the request or thread principal again.
            If strUserName.Length = 0 Then
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As LicencaCollection
        Dim coll As New LicencaCollection()
        Dim qry As New SubSonic.Query(Licenca.Schema)
        ' No filter is applied, so all rows are read and the reader is closed afterwards.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_Licenca As Object) As LicencaCollection
        ' Yields an empty collection when no row has this key.
        Dim coll As LicencaCollection = New LicencaCollection().Where("PK_Licenca", Pk_Licenca).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As LicencaCollection
        Dim coll As New LicencaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_Licenca As Object) As Boolean
        Return (SubSonic.ActiveRecord(Of Licenca).Delete(Pk_Licenca) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_Licenca As Object) As Boolean
        ' Shares Delete's check, so 1 affected row gives True and 0 gives False, but this is not
        ' the default delete method.
        Return (SubSonic.ActiveRecord(Of Licenca).Destroy(Pk_Licenca) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_Escola As Integer, LicencaX As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
        Dim item As New Licenca()
        item.Fk_Escola = Fk_Escola
        item.LicencaX = LicencaX
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy come from the caller; Save also receives
        ' the cached UserName.
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_Licenca As Integer, Fk_Escola As Integer, LicencaX As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
        Dim item As New Licenca()
        ' Makes Save update the row keyed by Pk_Licenca rather than insert a new one. With no
        ' prior read, every column, the audit ones included, takes the argument value.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_Licenca = Pk_Licenca
        item.Fk_Escola = Fk_Escola
        item.LicencaX = LicencaX
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.Save(UserName)
    End Sub
End Class
End Namespace
