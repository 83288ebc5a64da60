Namespace DAL
''' <summary>
''' Data-object wrapper over the HorarioProfessore table, linking Fk_HorarioDatas to Fk_Professor.
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class HorarioProfessoreController
    ' Preload the schema...
    Dim thisSchemaLoad As HorarioProfessore = New HorarioProfessore()
    ''' <summary>
    ''' Empty means the name has not been found yet; only the UserName property reads or fills this
    ''' field.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The name is cached per controller instance. An empty name is looked up again on the
            ' next read.
            If strUserName.Length = 0 Then
                ' Without a web request there is no HttpContext, so the thread principal gives the
                ' name.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property
    ''' <summary>
    ''' The True flag makes FetchAll the default select method that data-bound controls offer for
    ''' this class.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As HorarioProfessoreCollection
        Dim coll As New HorarioProfessoreCollection()
        ' The query is built on the table schema and adds no filter, so every row of
        ' HorarioProfessore is returned.
        Dim qry As New SubSonic.Query(HorarioProfessore.Schema)
        ' The reader is consumed into the collection and closed here, so the caller receives only
        ' the filled collection.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_HorarioProfessores As Object) As HorarioProfessoreCollection
        ' The lookup filters on the primary-key column and still returns a collection, which is
        ' empty when no row has that key.
        Dim coll As HorarioProfessoreCollection = New HorarioProfessoreCollection().Where("PK_HorarioProfessores", Pk_HorarioProfessores).Load()
        Return coll
    End Function
    ''' <summary>
    ''' The caller supplies the whole query, including its filters and order, and its result rows
    ''' are loaded as HorarioProfessore items.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As HorarioProfessoreCollection
        Dim coll As New HorarioProfessoreCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_HorarioProfessores As Object) As Boolean
        ' Returns True only for exactly one affected row, so a missing key gives False.
        Return (SubSonic.ActiveRecord(Of HorarioProfessore).Delete(Pk_HorarioProfessores) = 1)
    End Function
    ''' <summary>
    ''' Destroy also returns True only when the count is exactly one, but it is registered as a
    ''' non-default delete method (False), so designers pick Delete first.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_HorarioProfessores As Object) As Boolean
        Return (SubSonic.ActiveRecord(Of HorarioProfessore).Destroy(Pk_HorarioProfessores) = 1)
    End Function
    ''' <summary>
    ''' Insert takes no primary key; the new row's key is not set anywhere in this method.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_HorarioDatas As Integer, Fk_Professor As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, DeletedOn As DateTime, DeletedBy As String)
        ' A freshly created item has not been marked old, so the Save call below inserts a new
        ' row.
        Dim item As New HorarioProfessore()
        item.Fk_HorarioDatas = Fk_HorarioDatas
        item.Fk_Professor = Fk_Professor
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.DeletedOn = DeletedOn
        item.DeletedBy = DeletedBy
        ' Save receives the name from UserName, which comes from the web request or, outside one,
        ' the thread principal.
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_HorarioProfessores As Integer, Fk_HorarioDatas As Integer, Fk_Professor As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, DeletedOn As DateTime, DeletedBy As String)
        Dim item As New HorarioProfessore()
        ' MarkOld turns Save into an update of Pk_HorarioProfessores. DeletedOn, DeletedBy and the
        ' Created fields are overwritten with the arguments.
        item.MarkOld()
        ' Setting IsLoaded together with MarkOld makes the item behave as if it had been read from
        ' the database.
        item.IsLoaded = True
        item.Pk_HorarioProfessores = Pk_HorarioProfessores
        item.Fk_HorarioDatas = Fk_HorarioDatas
        item.Fk_Professor = Fk_Professor
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.DeletedOn = DeletedOn
        item.DeletedBy = DeletedBy
        ' Every column is written from the arguments, so any value the caller leaves at its
        ' default replaces the stored one.
        item.Save(UserName)
    End Sub
End Class
End Namespace
