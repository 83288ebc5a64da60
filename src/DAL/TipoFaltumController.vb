Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipoFalta
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipoFaltumController
		' Preload our schema..
		Dim thisSchemaLoad As TipoFaltum = New TipoFaltum()
		''' <summary>
		''' Kept per controller instance; empty until a non-empty identity name turns up.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' An empty name is not stored, so anonymous access repeats the lookup every time.
				If strUserName.Length = 0 Then 
					' Falls back to the thread principal when there is no current web request.
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
				End If
				Return strUserName
			End Get
		End Property
		#Region "Standard DataController"	
		''' <summary>
		''' Fetches the list of TipoFaltumCollection from the database and returns it.
		''' </summary>
		''' <returns>TipoFaltumCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipoFaltumCollection
			Dim coll As New TipoFaltumCollection()
			Dim qry As Query = New Query(TipoFaltum.Schema)
			' No filter is applied, so every row is loaded; the reader is closed when done.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipoFaltum records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipoFalta">System.Int32</param>
		''' <returns>TipoFaltumCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipoFalta As Object) As TipoFaltumCollection
			' The result is a collection, which is empty when no row matches this key.
			Dim coll = New TipoFaltumCollection().Where("PK_TipoFalta", Pk_TipoFalta).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipoFaltumCollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipoFaltumCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipoFaltumCollection
			Dim coll As New TipoFaltumCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipoFalta">Pk_TipoFalta</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipoFalta As Object) As Boolean
			' True only when exactly 1 is reported back.
			Return (ActiveRecord(Of TipoFaltum).Delete(Pk_TipoFalta) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipoFalta">Pk_TipoFalta</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipoFalta As Object) As Boolean
			Return (ActiveRecord(Of TipoFaltum).Destroy(Pk_TipoFalta) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal TipoFalta As Int32,ByVal Letra As String,ByVal Descricao As String)
			' The key is left unset here; only Update assigns it.
			Dim item As New TipoFaltum()		
			item.TipoFalta = TipoFalta
			item.Letra = Letra
			item.Descricao = Descricao
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipoFalta As Int32,ByVal TipoFalta As Int32,ByVal Letra As String,ByVal Descricao As String)
				Dim item As New TipoFaltum()		
				' Without MarkOld and IsLoaded, Save would insert a new row rather than update
				' this key.
				item.MarkOld()		
				item.IsLoaded = True
				' No read happens first; TipoFalta, Letra and Descricao all overwrite the stored
				' row.
				item.Pk_TipoFalta = Pk_TipoFalta
				item.TipoFalta = TipoFalta
				item.Letra = Letra
				item.Descricao = Descricao
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
