' Exposes VersaoWeb rows to data-bound controls through select, delete, insert and update methods
' over SubSonic. Every method builds and runs its own query or entity, so there is no required
' call order. Fetches return a VersaoWebCollection, and deletes return True only for a single
' affected row. Inserts and updates copy the school key, the version string and the audit fields
' onto a new entity. The entity is saved under the user name cached by UserName.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for VersaoWeb
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class VersaoWebController
    
    Dim thisSchemaLoad As VersaoWeb = New VersaoWeb
    ''' <summary>
    ''' Cached result of UserName. An empty string makes the next access look the name up again.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                ' A web request supplies its user's name. Outside a request, the thread principal
                ' is used.
                If System.Web.HttpContext.Current IsNot Nothing Then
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
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As VersaoWebCollection
        Dim coll As VersaoWebCollection = New VersaoWebCollection()
        Dim qry As Query = New Query(VersaoWeb.Schema)
        ' No condition is added, so the whole VersaoWeb table is read. The reader is closed once
        ' the collection is filled.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_VersaoWeb As Object) As VersaoWebCollection
        ' Matches the given value against PK_VersaoWeb and loads immediately. An unmatched key
        ' yields an empty collection.
        Dim coll As VersaoWebCollection = (New VersaoWebCollection()).Where("PK_VersaoWeb", Pk_VersaoWeb).Load()
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As VersaoWebCollection
        Dim coll As VersaoWebCollection = New VersaoWebCollection
        ' Executes a query that the caller has already built with its own filters, then closes the
        ' reader.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Overloads Function Delete(ByVal Pk_VersaoWeb As Object) As Boolean
        ' The equality test turns the affected-row count into a Boolean. For example, 1 gives
        ' True, while 0 for a missing key gives False.
        Return (VersaoWeb.Delete(Pk_VersaoWeb) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Overloads Function Destroy(ByVal Pk_VersaoWeb As Object) As Boolean
        ' Non-default delete method for data binding. It applies the same exactly-one-row check as
        ' Delete.
        Return (VersaoWeb.Destroy(Pk_VersaoWeb) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Overloads Sub Insert(ByVal Fk_Escola As Integer, ByVal Versao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New VersaoWeb()
        item.Fk_Escola = Fk_Escola
        item.Versao = Versao
        ' The audit fields are assigned from the arguments rather than being generated here.
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        ' The key is left unset, so this save inserts a new row.
        item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Overloads Sub Update(ByVal Pk_VersaoWeb As Integer, ByVal Fk_Escola As Integer, ByVal Versao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New VersaoWeb()
        ' MarkOld and IsLoaded turn the save into an update of the row with key Pk_VersaoWeb.
        ' Every column is then set from the arguments, replacing the stored values entirely.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_VersaoWeb = Pk_VersaoWeb
        item.Fk_Escola = Fk_Escola
        item.Versao = Versao
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        item.Save(UserName)
    End Sub
    
End Class
End Namespace
