Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipologiaEscolaMISI
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipologiaEscolaMISIController
		' Preload our schema..
		Dim thisSchemaLoad As TipologiaEscolaMISI = New TipologiaEscolaMISI()
		''' <summary>
		''' Per-instance cache; stays empty until a non-empty identity name is found.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' Empty names are not cached, so the identity is looked up again on each read.
				If strUserName.Length = 0 Then 
					' Outside a web request, the name comes from the current thread principal.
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
		''' Fetches the list of TipologiaEscolaMISICollection from the database and returns it.
		''' </summary>
		''' <returns>TipologiaEscolaMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipologiaEscolaMISICollection
			Dim coll As New TipologiaEscolaMISICollection()
			Dim qry As Query = New Query(TipologiaEscolaMISI.Schema)
			' Loads every row and closes the reader once done.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipologiaEscolaMISI records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipologiaEscolaMISI">System.Int32</param>
		''' <returns>TipologiaEscolaMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipologiaEscolaMISI As Object) As TipologiaEscolaMISICollection
			' A key with no matching row gives an empty collection.
			Dim coll = New TipologiaEscolaMISICollection().Where("PK_TipologiaEscolaMISI", Pk_TipologiaEscolaMISI).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipologiaEscolaMISICollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipologiaEscolaMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipologiaEscolaMISICollection
			Dim coll As New TipologiaEscolaMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipologiaEscolaMISI">Pk_TipologiaEscolaMISI</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipologiaEscolaMISI As Object) As Boolean
			' True only when exactly 1 is reported; any other count gives False.
			Return (ActiveRecord(Of TipologiaEscolaMISI).Delete(Pk_TipologiaEscolaMISI) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipologiaEscolaMISI">Pk_TipologiaEscolaMISI</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipologiaEscolaMISI As Object) As Boolean
			Return (ActiveRecord(Of TipologiaEscolaMISI).Destroy(Pk_TipologiaEscolaMISI) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal CodigoMISI As Int32,ByVal Descricao As String,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
			' The key is not set here, unlike in Update.
			Dim item As New TipologiaEscolaMISI()		
			item.CodigoMISI = CodigoMISI
			item.Descricao = Descricao
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
			' The audit values come from the arguments; UserName is passed to Save as well.
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipologiaEscolaMISI As Int32,ByVal CodigoMISI As Int32,ByVal Descricao As String,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
				Dim item As New TipologiaEscolaMISI()		
				' Marking the item old and loaded turns Save into an update of this key; without
				' it a new row would be inserted.
				item.MarkOld()		
				item.IsLoaded = True
				item.Pk_TipologiaEscolaMISI = Pk_TipologiaEscolaMISI
				item.CodigoMISI = CodigoMISI
				item.Descricao = Descricao
				' CreatedOn and CreatedBy are overwritten too, so callers must pass the stored
				' values to keep them.
				item.CreatedOn = CreatedOn
				item.CreatedBy = CreatedBy
				item.ModifiedOn = ModifiedOn
				item.ModifiedBy = ModifiedBy
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
