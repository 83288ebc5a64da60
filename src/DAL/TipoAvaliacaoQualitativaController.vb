Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipoAvaliacaoQualitativa
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipoAvaliacaoQualitativaController
		' Preload our schema..
		Dim thisSchemaLoad As TipoAvaliacaoQualitativa = New TipoAvaliacaoQualitativa()
		''' <summary>
		''' Holds the name for this controller instance once a non-empty one is found.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' An empty identity name leaves the cache empty, so the lookup runs again next
				' time.
				If strUserName.Length = 0 Then 
					' The web request user takes precedence; the thread principal is used only
					' when there is no request.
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
		''' Fetches the list of TipoAvaliacaoQualitativaCollection from the database and returns it.
		''' </summary>
		''' <returns>TipoAvaliacaoQualitativaCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipoAvaliacaoQualitativaCollection
			Dim coll As New TipoAvaliacaoQualitativaCollection()
			Dim qry As Query = New Query(TipoAvaliacaoQualitativa.Schema)
			' Every row is returned; use FetchByQuery to restrict the result.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipoAvaliacaoQualitativa records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipoAvaliacaoQualitativa">System.Int32</param>
		''' <returns>TipoAvaliacaoQualitativaCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipoAvaliacaoQualitativa As Object) As TipoAvaliacaoQualitativaCollection
			' The column name string must match the schema; no row gives an empty collection.
			Dim coll = New TipoAvaliacaoQualitativaCollection().Where("PK_TipoAvaliacaoQualitativa", Pk_TipoAvaliacaoQualitativa).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipoAvaliacaoQualitativaCollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipoAvaliacaoQualitativaCollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipoAvaliacaoQualitativaCollection
			Dim coll As New TipoAvaliacaoQualitativaCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipoAvaliacaoQualitativa">Pk_TipoAvaliacaoQualitativa</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipoAvaliacaoQualitativa As Object) As Boolean
			' Returns True only for a reported count of exactly 1.
			Return (ActiveRecord(Of TipoAvaliacaoQualitativa).Delete(Pk_TipoAvaliacaoQualitativa) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipoAvaliacaoQualitativa">Pk_TipoAvaliacaoQualitativa</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipoAvaliacaoQualitativa As Object) As Boolean
			Return (ActiveRecord(Of TipoAvaliacaoQualitativa).Destroy(Pk_TipoAvaliacaoQualitativa) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Tipo As Int32,ByVal Descricao As String,ByVal Fk_Escola As Int32)
			' The key is not set here, unlike in Update.
			Dim item As New TipoAvaliacaoQualitativa()		
			item.Tipo = Tipo
			item.Descricao = Descricao
			item.Fk_Escola = Fk_Escola
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipoAvaliacaoQualitativa As Int32,ByVal Tipo As Int32,ByVal Descricao As String,ByVal Fk_Escola As Int32)
				Dim item As New TipoAvaliacaoQualitativa()		
				' Marking the new item as old and loaded makes Save update instead of insert;
				' without this a second row would be created.
				item.MarkOld()		
				item.IsLoaded = True
				' The row is not loaded beforehand, so Tipo, Descricao and Fk_Escola all take the
				' given values.
				item.Pk_TipoAvaliacaoQualitativa = Pk_TipoAvaliacaoQualitativa
				item.Tipo = Tipo
				item.Descricao = Descricao
				item.Fk_Escola = Fk_Escola
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
