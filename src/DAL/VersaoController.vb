' Provides select, delete, insert and update methods over Versao rows for data-bound controls.
' Each method runs its own SubSonic query or entity save immediately. Fetches return a
' VersaoCollection. Delete and Destroy succeed only when one row is affected. Insert and Update
' copy the school key, VersaoX and the audit fields from their arguments, and UserName supplies
' the cached name passed to Save.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Versao
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class VersaoController
    
    Dim thisSchemaLoad As Versao = New Versao
    ''' <summary>
    ''' Stores the name found by UserName. While it is empty, each access looks the name up again.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                ' The request user is used inside a web request. Otherwise the name comes from the
                ' current thread's principal.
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
    Public Function FetchAll() As VersaoCollection
        Dim coll As VersaoCollection = New VersaoCollection()
        Dim qry As Query = New Query(Versao.Schema)
        ' Loads every Versao row, because the query is built from the schema alone with no
        ' conditions, and then closes the reader.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_Versao As Object) As VersaoCollection
        ' Filtering on PK_Versao yields at most the rows with that key. An unknown key returns an
        ' empty collection.
        Dim coll As VersaoCollection = (New VersaoCollection()).Where("PK_Versao", Pk_Versao).Load()
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As VersaoCollection
        Dim coll As VersaoCollection = New VersaoCollection
        ' The query passed in is executed unchanged. Its rows fill the collection and the reader
        ' is closed afterwards.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Overloads Function Delete(ByVal Pk_Versao As Object) As Boolean
        ' Returns True only when exactly one row is affected. Zero rows, for a missing key,
        ' returns False.
        Return (Versao.Delete(Pk_Versao) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Overloads Function Destroy(ByVal Pk_Versao As Object) As Boolean
        Return (Versao.Destroy(Pk_Versao) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Overloads Sub Insert(ByVal Fk_Escola As Integer, ByVal VersaoX As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New Versao()
        item.Fk_Escola = Fk_Escola
        item.VersaoX = VersaoX
        ' Audit dates and names are taken as given, so the caller must supply them.
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        ' With no key set, Save inserts a new row.
        item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Overloads Sub Update(ByVal Pk_Versao As Integer, ByVal Fk_Escola As Integer, ByVal VersaoX As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New Versao()
        ' These two calls make Save update the existing row identified by Pk_Versao instead of
        ' inserting. Every field is replaced with the argument values, including CreatedOn and
        ' CreatedBy.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_Versao = Pk_Versao
        item.Fk_Escola = Fk_Escola
        item.VersaoX = VersaoX
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        item.Save(UserName)
    End Sub
    
End Class
End Namespace
