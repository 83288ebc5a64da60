Imports System.ComponentModel
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for Profissional.TipoContratoMEMISI
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class TipoContratoMEMISIController
		' Preload our schema..
		Dim thisSchemaLoad As TipoContratoMEMISI = New TipoContratoMEMISI()
		''' <summary>
		''' Per-instance cache; a non-empty name is kept for the life of the controller.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' Empty names are not cached, so the identity is re-read on each access until one
				' is found.
				If strUserName.Length = 0 Then 
					' Without a web request, the name comes from the current thread principal.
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
		''' Fetches the list of TipoContratoMEMISICollection from the database and returns it.
		''' </summary>
		''' <returns>TipoContratoMEMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As TipoContratoMEMISICollection
			Dim coll As New TipoContratoMEMISICollection()
			Dim qry As Query = New Query(TipoContratoMEMISI.Schema)
			' Reads all rows with no condition and closes the reader afterwards.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
			
		''' <summary>
		''' Fetches the TipoContratoMEMISI records with the given key from the database
		''' </summary>
		''' <param name="Pk_TipoContratoME">System.Int32</param>
		''' <returns>TipoContratoMEMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_TipoContratoME As Object) As TipoContratoMEMISICollection
			' The column here is PK_TipoContratoME; the string must match the schema exactly.
			Dim coll = New TipoContratoMEMISICollection().Where("PK_TipoContratoME", Pk_TipoContratoME).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Fetches the list of TipoContratoMEMISICollection from the database for a particular query
		''' </summary>
		''' <param name="qry">SubSonic.Query</param>
		''' <returns>TipoContratoMEMISICollection</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As TipoContratoMEMISICollection
			Dim coll As New TipoContratoMEMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
				
		''' <summary>
		''' Destroys the underlying record of the database using the Delete QueryCommand
		''' </summary>
		''' <param name="Pk_TipoContratoME">Pk_TipoContratoME</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_TipoContratoME As Object) As Boolean
			' 1 affected gives True; 0 or any other count gives False.
			Return (ActiveRecord(Of TipoContratoMEMISI).Delete(Pk_TipoContratoME) = 1)
		End Function
		''' <summary>
		''' Destroys the underlying record of the database using the Destroy QueryCommand
		''' </summary>
		''' <param name="Pk_TipoContratoME">Pk_TipoContratoME</param>
		''' <returns>Boolean</returns>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_TipoContratoME As Object) As Boolean
			Return (ActiveRecord(Of TipoContratoMEMISI).Destroy(Pk_TipoContratoME) = 1)
		End Function
		#End Region
		#Region "Insert Methods"
			''' <summary>
			''' Inserts a record into the database.
			''' </summary>
			<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal CodME As Int32,ByVal Descricao As String)
			' No key is assigned here, unlike in Update.
			Dim item As New TipoContratoMEMISI()		
			item.CodME = CodME
			item.Descricao = Descricao
			item.Save(UserName)
		End Sub
		#End Region
		
		#Region "Update Method"
			''' <summary>
			''' Updates a record in the database
			''' </summary>
				<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
			Public Sub Update(ByVal Pk_TipoContratoME As Int32,ByVal CodME As Int32,ByVal Descricao As String)
				Dim item As New TipoContratoMEMISI()		
				' Flags the item as existing so Save writes an update for this key, not an insert.
				item.MarkOld()		
				item.IsLoaded = True
				item.Pk_TipoContratoME = Pk_TipoContratoME
				' Nothing is read first; CodME and Descricao replace the stored values outright.
				item.CodME = CodME
				item.Descricao = Descricao
				item.Save(UserName)
				End Sub
		#End Region
		
	
	End Class
End Namespace
