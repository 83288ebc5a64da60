Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for DC_ComponenteFormacaoDordaZo
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ComponenteFormacaoDordaZoController

' Preload our schema..
Dim thisSchemaLoad As New ComponenteFormacaoDordaZo()
''' <summary>
''' Cached per controller instance after the first non-empty read, so later calls reuse that name
''' even if the identity changes.
''' </summary>
Private strUserName As String = String.Empty
Protected ReadOnly Property UserName() As String
	Get
	
		' An empty identity name is not cached, so it is looked up again on every call.
		If strUserName.Length = 0 Then 
			' Outside a web request there is no HttpContext, so the name comes from the thread's
			' principal.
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


#Region "Special Overloads"

    ''' <summary>
    ''' Query the DC_ComponenteFormacaoDordaZo table and return a collection of DC_ComponenteFormacaoWinGAs
    ''' </summary>
    ''' <returns>ComponenteFormacaoDordaZoCollection</returns>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, true)> _
	Function FetchAll() As ComponenteFormacaoDordaZoCollection
		Dim coll As New ComponenteFormacaoDordaZoCollection
		Dim qry As New Query(ComponenteFormacaoDordaZo.Schema)
		' LoadAndCloseReader closes the reader after loading, so the connection is not left open.
		coll.LoadAndCloseReader(qry.ExecuteReader)
		Return coll
	End Function
	
    ''' <summary>
    ''' Query the DC_ComponenteFormacaoDordaZo table and return an active list of DC_ComponenteFormacaoWinGAs
    ''' </summary>
    ''' <returns>ComponenteFormacaoDordaZoCollection</returns>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, true)> _
	Function FetchByID(Pk_ComponenteFormacaoDordaZo As Object) As ComponenteFormacaoDordaZoCollection
		' Returns a collection, which is empty when no row has this key.
		Dim coll As ComponenteFormacaoDordaZoCollection = New ComponenteFormacaoDordaZoCollection().Where("PK_ComponenteFormacaoDordaZo", Pk_ComponenteFormacaoDordaZo).Load()
		Return coll
	End Function
	
	''' <summary>
    ''' Query the DC_ComponenteFormacaoDordaZo table and return an active list of DC_ComponenteFormacaoWinGAs
    ''' </summary>
    ''' <returns>ComponenteFormacaoDordaZoCollection</returns>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, true)> _
	Function FetchByQuery(qry As Query) As ComponenteFormacaoDordaZoCollection
		Dim coll As New ComponenteFormacaoDordaZoCollection
		' The query runs as given and should select from this table's schema for the rows to load
		' into this collection.
		coll.LoadAndCloseReader(qry.ExecuteReader)
		Return coll
	End Function

#End Region

    ''' <summary>
    ''' Deletes a DC_ComponenteFormacaoDordaZo object
    ''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
	Function Delete(Pk_ComponenteFormacaoDordaZo As Object) As Boolean
		' True only when exactly one row is reported as affected; zero rows gives False, not an
		' error.
		Return (ComponenteFormacaoDordaZo.Delete(Pk_ComponenteFormacaoDordaZo) = 1)
	End Function
	
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
	Function Destroy(Pk_ComponenteFormacaoDordaZo As Object) As Boolean
		Return (ComponenteFormacaoDordaZo.Destroy(Pk_ComponenteFormacaoDordaZo) = 1	)
	End Function
	
	''' <summary>
	''' Inserts a record, can be used with the Object Data Source
	''' </summary>
	<DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_ComponenteFormacao As Integer, IDComponenteDordaZo As Integer)
		Dim item As New ComponenteFormacaoDordaZo()
		
		item.Fk_ComponenteFormacao = Fk_ComponenteFormacao
		
		item.IDComponenteDordaZo = IDComponenteDordaZo
		
		item.Save(UserName)
	End Sub
	
	''' <summary>
	''' Updates a record, can be used with the Object Data Source
	''' </summary>
	<DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_ComponenteFormacaoDordaZo As Integer, Fk_ComponenteFormacao As Integer, IDComponenteDordaZo As Integer)
		Dim item As New ComponenteFormacaoDordaZo()
		' The item is never read from the database. Marking it old and loaded makes Save issue an
		' UPDATE for this key instead of an INSERT, with every column taken from the parameters.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_ComponenteFormacaoDordaZo = Pk_ComponenteFormacaoDordaZo
		
		item.Fk_ComponenteFormacao = Fk_ComponenteFormacao
		
		item.IDComponenteDordaZo = IDComponenteDordaZo
		
		item.Save(UserName)
	End Sub
	
End Class
End Namespace
