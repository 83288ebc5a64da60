' Exposes D_TotalTurmasMISI rows through instance methods marked for design-time data binding, so
' an ObjectDataSource can list, filter, insert, update and delete TotalTurmasMISI records.
' Creating the controller creates a TotalTurmasMISI, which registers the table schema before any
' query or column-name filter runs. Writes copy every argument onto a fresh record and save it
' under a user name resolved once per controller. System.Web and System.Threading are not imported
' here, so those types are written out in full.
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for D_TotalTurmasMISI
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class TotalTurmasMISIController
    ' Preload our schema..
    Dim thisSchemaLoad As New TotalTurmasMISI()
    ''' <summary>
    ''' Caches the resolved user name; empty means it has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The name comes from the web request if there is one, otherwise from the thread
            ' principal. An empty result is resolved again on the next read.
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
	
	''' <summary>
	''' Collection operations
	''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As TotalTurmasMISICollection		
        ' Loads every row without a filter and closes the reader once the collection is filled.
        Dim coll As New TotalTurmasMISICollection()
        Dim qry As New Query(TotalTurmasMISI.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_TotalTurmasMISI As Object) As TotalTurmasMISICollection		
        ' Filters on the PK_TotalTurmasMISI column name and returns a collection, empty when no
        ' row has that key.
        Dim coll As TotalTurmasMISICollection = New TotalTurmasMISICollection().Where("PK_TotalTurmasMISI", Pk_TotalTurmasMISI).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As TotalTurmasMISICollection
        ' Rows are read as TotalTurmasMISI items, so the caller's query should target this table.
        Dim coll As New TotalTurmasMISICollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_TotalTurmasMISI As Object) As Boolean
        ' Returns True only when exactly one row is affected; zero gives False.
        Return (TotalTurmasMISI.Delete(Pk_TotalTurmasMISI) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_TotalTurmasMISI As Object) As Boolean
        ' Uses the same one-row test as Delete. It is the non-default delete method for data
        ' binding.
        Return (TotalTurmasMISI.Destroy(Pk_TotalTurmasMISI) = 1)
    End Function
  

   
    ''' <summary>
    ''' Insert an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Integer, ByVal AnoLectivo As Integer, ByVal EnsinoBasico As Integer, ByVal EnsinoSecundario As Integer, ByVal EnsinoRecorrente As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
    
		' A new record marked new, with no key set, so Save inserts it and the database assigns
		' the key.
		Dim item As New TotalTurmasMISI()
    
		item.Fk_Escola = Fk_Escola
    
		item.AnoLectivo = AnoLectivo
    
		item.EnsinoBasico = EnsinoBasico
    
		item.EnsinoSecundario = EnsinoSecundario
    
		item.EnsinoRecorrente = EnsinoRecorrente
    
		item.CreatedOn = CreatedOn
    
		' CreatedBy and ModifiedBy come from the arguments. UserName is only passed to Save and
		' does not fill them here.
		item.CreatedBy = CreatedBy
    
		item.ModifiedOn = ModifiedOn
    
		item.ModifiedBy = ModifiedBy
    
	    item.Save(UserName)
    End Sub
    
   
    ''' <summary>
    ''' Update an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
	Public Sub Update(ByVal Pk_TotalTurmasMISI As Integer, ByVal Fk_Escola As Integer, ByVal AnoLectivo As Integer, ByVal EnsinoBasico As Integer, ByVal EnsinoSecundario As Integer, ByVal EnsinoRecorrente As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)

		Dim item As New TotalTurmasMISI()

		' The record is marked old and loaded before any value is set, so Save updates the row
		' with Pk_TotalTurmasMISI. All nine columns are overwritten, so callers pass the current
		' values of fields they keep.
		item.MarkOld()
		item.IsLoaded = True

		item.Pk_TotalTurmasMISI = Pk_TotalTurmasMISI

		item.Fk_Escola = Fk_Escola

		item.AnoLectivo = AnoLectivo

		item.EnsinoBasico = EnsinoBasico

		item.EnsinoSecundario = EnsinoSecundario

		item.EnsinoRecorrente = EnsinoRecorrente

		item.CreatedOn = CreatedOn

		item.CreatedBy = CreatedBy

		item.ModifiedOn = ModifiedOn

		item.ModifiedBy = ModifiedBy

		item.Save(UserName)
	End Sub

    
End Class

End Namespace
