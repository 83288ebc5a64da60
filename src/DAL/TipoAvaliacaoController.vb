Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipoAvaliacao
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipoAvaliacaoController
		' Preload our schema..
		Dim thisSchemaLoad As TipoAvaliacao = New TipoAvaliacao()
		''' <summary>
		''' Cached per instance; stays empty until a non-empty identity name is found.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' An empty name is never cached, so anonymous callers repeat the lookup on every
				' read.
				If strUserName.Length = 0 Then 
					' Outside a web request, the current thread principal supplies the name.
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
		''' Fetches the list of TipoAvaliacaoCollection from the database and returns it.
		''' </summary>
		''' <returns>TipoAvaliacaoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipoAvaliacaoCollection
			Dim coll As New TipoAvaliacaoCollection()
			Dim qry As Query = New Query(TipoAvaliacao.Schema)
			' Loads every row unfiltered; the reader is closed after loading.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipoAvaliacao records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipoAvaliacao">System.Int32</param>
		''' <returns>TipoAvaliacaoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipoAvaliacao As Object) As TipoAvaliacaoCollection
			' Yields a collection, empty when no row has this key, not a single item.
			Dim coll = New TipoAvaliacaoCollection().Where("PK_TipoAvaliacao", Pk_TipoAvaliacao).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipoAvaliacaoCollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipoAvaliacaoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipoAvaliacaoCollection
			Dim coll As New TipoAvaliacaoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipoAvaliacao">Pk_TipoAvaliacao</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipoAvaliacao As Object) As Boolean
			' True only when exactly 1 is reported; 0 or any other count gives False.
			Return (ActiveRecord(Of TipoAvaliacao).Delete(Pk_TipoAvaliacao) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipoAvaliacao">Pk_TipoAvaliacao</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipoAvaliacao As Object) As Boolean
			Return (ActiveRecord(Of TipoAvaliacao).Destroy(Pk_TipoAvaliacao) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Pk_TipoAvaliacao As Int32,ByVal Designacao As String)
			Dim item As New TipoAvaliacao()		
			' The caller supplies the key, so it must be unique in the table.
			item.Pk_TipoAvaliacao = Pk_TipoAvaliacao
			item.Designacao = Designacao
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipoAvaliacao As Int32,ByVal Designacao As String)
				Dim item As New TipoAvaliacao()		
				' These two flags make Save update the row with this key rather than insert a new
				' one.
				item.MarkOld()		
				item.IsLoaded = True
				' No row is read first; every listed column is overwritten with the arguments.
				item.Pk_TipoAvaliacao = Pk_TipoAvaliacao
				item.Designacao = Designacao
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
