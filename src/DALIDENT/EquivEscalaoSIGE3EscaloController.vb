Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALIDENT

Namespace DALIDENT
	''' <summary>
	''' Controller class for IDENT_EquivEscalaoSIGE3Escaloes
	''' </summary>
	<ComponentModel.DataObject()> _
	Public Class EquivEscalaoSIGE3EscaloController
		' Preload our schema..
		Dim thisSchemaLoad As EquivEscalaoSIGE3Escalo = New EquivEscalaoSIGE3Escalo()
		''' <summary>
		''' Cached per controller instance, so one instance keeps the first user name it resolves
		''' for every later save.
		''' </summary>
		Private strUserName As String = String.Empty
		
		Protected ReadOnly Property UserName() As String
			Get
				' An empty name is never cached, so an anonymous caller is resolved again on each
				' access.
				If strUserName.Length = 0 Then 
					' Inside a web request the name comes from the request user; otherwise it
					' comes from the thread principal.
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
				End If
				Return strUserName
			End Get
		End Property
		
		#Region "CRUD Methods"
		''' <summary>
		''' Returns a EquivEscalaoSIGE3EscaloCollection object with all the records from the database
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As EquivEscalaoSIGE3EscaloCollection
		
			Dim coll As EquivEscalaoSIGE3EscaloCollection = New EquivEscalaoSIGE3EscaloCollection
			
			Dim qry As Query = New Query(EquivEscalaoSIGE3Escalo.Schema)
			' LoadAndCloseReader closes the reader after loading; with no filter, every row of the
			' table is read.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
		
		''' <summary>
		''' Returns a EquivEscalaoSIGE3EscaloCollection object with the records that have the given primary key
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_EquivEscalaoSIGE3Escaloes As Object) As EquivEscalaoSIGE3EscaloCollection
		
			' The column name must match the database key column; when no row matches, the
			' collection is empty.
			Dim coll As EquivEscalaoSIGE3EscaloCollection = New EquivEscalaoSIGE3EscaloCollection().Where("PK_EquivEscalaoSIGE3Escaloes", Pk_EquivEscalaoSIGE3Escaloes).Load()
			Return coll	
		End Function
		
		''' <summary>
		''' Returns a EquivEscalaoSIGE3EscaloCollection object using the given query object
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EquivEscalaoSIGE3EscaloCollection
		
			Dim coll As EquivEscalaoSIGE3EscaloCollection = New EquivEscalaoSIGE3EscaloCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
		
	
	
		''' <summary>
		''' Deletes records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_EquivEscalaoSIGE3Escaloes As Object) As Boolean	
			' True only when exactly one row was affected; an unknown key returns False.
			Return (EquivEscalaoSIGE3Escalo.Delete(Pk_EquivEscalaoSIGE3Escaloes) = 1)	
		End Function
		
		''' <summary>
		''' Destroys records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_EquivEscalaoSIGE3Escaloes As Object) As Boolean	
			' Registered as the non-default delete method, so data-bound controls call Delete
			' unless configured otherwise.
			Return (EquivEscalaoSIGE3Escalo.Destroy(Pk_EquivEscalaoSIGE3Escaloes) = 1)	
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_EquivEscalaoSIGE3 As Integer,EscalaoGalmelio As String,IDEscalaoSIGE3 As Integer,EscalaoSIGE3 As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			Dim item As EquivEscalaoSIGE3Escalo = New EquivEscalaoSIGE3Escalo()
			
			item.Fk_EquivEscalaoSIGE3 = Fk_EquivEscalaoSIGE3
			item.EscalaoInovar = EscalaoGalmelio
			item.IDEscalaoSIGE3 = IDEscalaoSIGE3
			item.EscalaoSIGE3 = EscalaoSIGE3
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
		
			' Save receives the resolved UserName as the audit user, independent of the CreatedBy
			' and ModifiedBy arguments.
			item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_EquivEscalaoSIGE3Escaloes As Integer,Fk_EquivEscalaoSIGE3 As Integer,EscalaoGalmelio As String,IDEscalaoSIGE3 As Integer,EscalaoSIGE3 As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			Dim item As EquivEscalaoSIGE3Escalo = New EquivEscalaoSIGE3Escalo()
		
			' These two flags make Save write an update keyed on the primary key instead of an
			' insert, without fetching the row first.
			item.MarkOld()
			item.IsLoaded = True
			
			' Every column is assigned below, so callers must pass all values, including CreatedOn
			' and CreatedBy, or those are overwritten.
			item.Pk_EquivEscalaoSIGE3Escaloes = Pk_EquivEscalaoSIGE3Escaloes
			item.Fk_EquivEscalaoSIGE3 = Fk_EquivEscalaoSIGE3
			item.EscalaoInovar = EscalaoGalmelio
			item.IDEscalaoSIGE3 = IDEscalaoSIGE3
			item.EscalaoSIGE3 = EscalaoSIGE3
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
		
		
			item.Save(UserName)
		End Sub
		#End Region
	End Class
End Namespace
