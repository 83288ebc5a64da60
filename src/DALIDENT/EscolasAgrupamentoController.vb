Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALIDENT

Namespace DALIDENT
	''' <summary>
	''' Controller class for EMR_EscolasAgrupamento
	''' </summary>
	<ComponentModel.DataObject()> _
	Public Class EscolasAgrupamentoController
		' Preload our schema..
		Dim thisSchemaLoad As EscolasAgrupamento = New EscolasAgrupamento()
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
		''' Returns a EscolasAgrupamentoCollection object with all the records from the database
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As EscolasAgrupamentoCollection
		
			Dim coll As EscolasAgrupamentoCollection = New EscolasAgrupamentoCollection
			
			Dim qry As Query = New Query(EscolasAgrupamento.Schema)
			' LoadAndCloseReader closes the reader after loading; with no filter, every row of the
			' table is read.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
		
		''' <summary>
		''' Returns a EscolasAgrupamentoCollection object with the records that have the given primary key
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_EscolaAgrupamento As Object) As EscolasAgrupamentoCollection
		
			' The column name must match the database key column; when no row matches, the
			' collection is empty.
			Dim coll As EscolasAgrupamentoCollection = New EscolasAgrupamentoCollection().Where("PK_EscolaAgrupamento", Pk_EscolaAgrupamento).Load()
			Return coll	
		End Function
		
		''' <summary>
		''' Returns a EscolasAgrupamentoCollection object using the given query object
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EscolasAgrupamentoCollection
		
			Dim coll As EscolasAgrupamentoCollection = New EscolasAgrupamentoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
		
	
	
		''' <summary>
		''' Deletes records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_EscolaAgrupamento As Object) As Boolean	
			' True only when exactly one row was affected; an unknown key returns False.
			Return (EscolasAgrupamento.Delete(Pk_EscolaAgrupamento) = 1)	
		End Function
		
		''' <summary>
		''' Destroys records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_EscolaAgrupamento As Object) As Boolean	
			' Registered as the non-default delete method, so data-bound controls call Delete
			' unless configured otherwise.
			Return (EscolasAgrupamento.Destroy(Pk_EscolaAgrupamento) = 1)	
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(CodigoEscola As String,CodigoEscolaMISI As String,NomeEscola As String,Fk_Escola As Integer,Fk_EscolaSede As Integer,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String,NumMinutosUmTempoLectivo_Unused As Double,Activa As Boolean)
		
			Dim item As EscolasAgrupamento = New EscolasAgrupamento()
			
			item.CodigoEscola = CodigoEscola
			item.CodigoEscolaMISI = CodigoEscolaMISI
			item.NomeEscola = NomeEscola
			item.Fk_Escola = Fk_Escola
			item.Fk_EscolaSede = Fk_EscolaSede
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
			item.NumMinutosUmTempoLectivo_Unused = NumMinutosUmTempoLectivo_Unused
			item.Activa = Activa
		
			' Save receives the resolved UserName as the audit user, independent of the CreatedBy
			' and ModifiedBy arguments.
			item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_EscolaAgrupamento As Integer,CodigoEscola As String,CodigoEscolaMISI As String,NomeEscola As String,Fk_Escola As Integer,Fk_EscolaSede As Integer,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String,NumMinutosUmTempoLectivo_Unused As Double,Activa As Boolean)
		
			Dim item As EscolasAgrupamento = New EscolasAgrupamento()
		
			' These two flags make Save write an update keyed on Pk_EscolaAgrupamento instead of
			' an insert, without fetching the row first.
			item.MarkOld()
			item.IsLoaded = True
			
			' Every column is assigned below, so callers must pass all values, including Activa
			' and NumMinutosUmTempoLectivo_Unused, or those are overwritten.
			item.Pk_EscolaAgrupamento = Pk_EscolaAgrupamento
			item.CodigoEscola = CodigoEscola
			item.CodigoEscolaMISI = CodigoEscolaMISI
			item.NomeEscola = NomeEscola
			item.Fk_Escola = Fk_Escola
			item.Fk_EscolaSede = Fk_EscolaSede
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
			item.NumMinutosUmTempoLectivo_Unused = NumMinutosUmTempoLectivo_Unused
			item.Activa = Activa
		
		
			item.Save(UserName)
		End Sub
		#End Region
	End Class
End Namespace
