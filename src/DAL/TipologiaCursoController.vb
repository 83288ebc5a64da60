Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipologiaCurso
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipologiaCursoController
		' Preload our schema..
		Dim thisSchemaLoad As TipologiaCurso = New TipologiaCurso()
		''' <summary>
		''' Cached per instance; only a non-empty name is kept.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' While the name stays empty, each access repeats the lookup.
				If strUserName.Length = 0 Then 
					' The request user is used inside a web request; otherwise the thread
					' principal.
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
		''' Fetches the list of TipologiaCursoCollection from the database and returns it.
		''' </summary>
		''' <returns>TipologiaCursoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipologiaCursoCollection
			Dim coll As New TipologiaCursoCollection()
			Dim qry As Query = New Query(TipologiaCurso.Schema)
			' Returns all rows; the reader is closed after loading.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipologiaCurso records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipologiaCurso">System.Int32</param>
		''' <returns>TipologiaCursoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipologiaCurso As Object) As TipologiaCursoCollection
			' Yields an empty collection, not an error, when the key matches no row.
			Dim coll = New TipologiaCursoCollection().Where("PK_TipologiaCurso", Pk_TipologiaCurso).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipologiaCursoCollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipologiaCursoCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipologiaCursoCollection
			Dim coll As New TipologiaCursoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipologiaCurso">Pk_TipologiaCurso</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipologiaCurso As Object) As Boolean
			' Registered as the default delete method; Destroy is the non-default one. True only
			' for a count of exactly 1.
			Return (ActiveRecord(Of TipologiaCurso).Delete(Pk_TipologiaCurso) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipologiaCurso">Pk_TipologiaCurso</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipologiaCurso As Object) As Boolean
			Return (ActiveRecord(Of TipologiaCurso).Destroy(Pk_TipologiaCurso) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Designacao As String)
			' No key is assigned; Designacao is the only column set.
			Dim item As New TipologiaCurso()		
			item.Designacao = Designacao
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipologiaCurso As Int32,ByVal Designacao As String)
				Dim item As New TipologiaCurso()		
				' These flags make Save issue an update for the given key instead of inserting.
				item.MarkOld()		
				item.IsLoaded = True
				' The stored row is not read first, so Designacao is replaced as given.
				item.Pk_TipologiaCurso = Pk_TipologiaCurso
				item.Designacao = Designacao
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
