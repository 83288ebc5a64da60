' Exposes one table to data-bound controls through SubSonic. Reads fill a collection from a query
' reader, deletes call SubSonic's static ActiveRecord methods by key, and inserts and updates
' build a fresh record object and call Save with the UserName property. UserName resolves the
' current user once and caches it in strUserName for the life of the controller instance. Update
' marks its new object as old so that Save targets the row with the given key instead of adding
' one.
Namespace DAL
''' <summary>
''' Data-object wrapper over the GrupoOpcaoDisciplinarDordaZo table. The attributes let an
''' ObjectDataSource find its select, insert, update and delete methods.
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class GrupoOpcaoDisciplinarDordaZoController
    ' Preload the schema...
    Dim thisSchemaLoad As GrupoOpcaoDisciplinarDordaZo = New GrupoOpcaoDisciplinarDordaZo()
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' Only an empty cache triggers a lookup, so a name that resolves to empty is looked up
            ' again on the next call.
            If strUserName.Length = 0 Then
                ' Inside an ASP.NET request the request's user is used; otherwise the current
                ' thread's principal is used.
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
    Public Function FetchAll() As GrupoOpcaoDisciplinarDordaZoCollection
        Dim coll As New GrupoOpcaoDisciplinarDordaZoCollection()
        Dim qry As New SubSonic.Query(GrupoOpcaoDisciplinarDordaZo.Schema)
        ' The query has no conditions, so every row is read; the reader is closed once the
        ' collection is filled.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_GrupoOpcaoDisciplinarDordaZo As Object) As GrupoOpcaoDisciplinarDordaZoCollection
        ' Gives a collection, empty when no row has this key, rather than a single record.
        Dim coll As GrupoOpcaoDisciplinarDordaZoCollection = New GrupoOpcaoDisciplinarDordaZoCollection().Where("PK_GrupoOpcaoDisciplinarDordaZo", Pk_GrupoOpcaoDisciplinarDordaZo).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As GrupoOpcaoDisciplinarDordaZoCollection
        Dim coll As New GrupoOpcaoDisciplinarDordaZoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_GrupoOpcaoDisciplinarDordaZo As Object) As Boolean
        ' True only when exactly one row is affected; a key matching no row gives 0 and so False.
        Return (SubSonic.ActiveRecord(Of GrupoOpcaoDisciplinarDordaZo).Delete(Pk_GrupoOpcaoDisciplinarDordaZo) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_GrupoOpcaoDisciplinarDordaZo As Object) As Boolean
        Return (SubSonic.ActiveRecord(Of GrupoOpcaoDisciplinarDordaZo).Destroy(Pk_GrupoOpcaoDisciplinarDordaZo) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_GrupoOpcaoDisciplinar As Integer, IdGrupoDisciplinarDordaZo As Integer)
        Dim item As New GrupoOpcaoDisciplinarDordaZo()
        item.Fk_GrupoOpcaoDisciplinar = Fk_GrupoOpcaoDisciplinar
        item.IdGrupoDisciplinarDordaZo = IdGrupoDisciplinarDordaZo
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_GrupoOpcaoDisciplinarDordaZo As Integer, Fk_GrupoOpcaoDisciplinar As Integer, IdGrupoDisciplinarDordaZo As Integer)
        Dim item As New GrupoOpcaoDisciplinarDordaZo()
        ' Without these two steps Save would treat the blank object as new and insert a row;
        ' nothing is read from the database first.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_GrupoOpcaoDisciplinarDordaZo = Pk_GrupoOpcaoDisciplinarDordaZo
        item.Fk_GrupoOpcaoDisciplinar = Fk_GrupoOpcaoDisciplinar
        item.IdGrupoDisciplinarDordaZo = IdGrupoDisciplinarDordaZo
        item.Save(UserName)
    End Sub
End Class
End Namespace
