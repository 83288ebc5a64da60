Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALIDENT

Namespace DALIDENT
	''' <summary>
	''' Controller class for EMR_BoletimVacina
	''' </summary>
	<ComponentModel.DataObject()> _
	Public Class BoletimVacinaController
		' Preload our schema..
		Dim thisSchemaLoad As BoletimVacina = New BoletimVacina()
		''' <summary>
		''' Cached per controller instance, so one instance keeps the first user name it resolves
		''' for every later save.
		''' </summary>
		Private strUserName As String = String.Empty
		
		Protected ReadOnly Property UserName() As String
			Get
				' An empty name is never cached, so an anonymous caller is looked up again on each
				' access.
				If strUserName.Length = 0 Then 
					' Inside a web request the name comes from the request user; otherwise, as in
					' a service or test run, it comes from the thread principal.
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
		''' Returns a BoletimVacinaCollection object with all the records from the database
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As BoletimVacinaCollection
		
			Dim coll As BoletimVacinaCollection = New BoletimVacinaCollection
			
			Dim qry As Query = New Query(BoletimVacina.Schema)
			' LoadAndCloseReader closes the reader after loading; no filter is applied, so every
			' row in the table is read.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
		
		''' <summary>
		''' Returns a BoletimVacinaCollection object with the records that have the given primary key
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_BoletimVacina As Object) As BoletimVacinaCollection
		
			' The column name must match the database key column; an unknown key gives an empty
			' collection.
			Dim coll As BoletimVacinaCollection = New BoletimVacinaCollection().Where("PK_BoletimVacina", Pk_BoletimVacina).Load()
			Return coll	
		End Function
		
		''' <summary>
		''' Returns a BoletimVacinaCollection object using the given query object
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As BoletimVacinaCollection
		
			Dim coll As BoletimVacinaCollection = New BoletimVacinaCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
		
	
	
		''' <summary>
		''' Deletes records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_BoletimVacina As Object) As Boolean	
			' True only when exactly one row was affected, so an unknown key returns False.
			Return (BoletimVacina.Delete(Pk_BoletimVacina) = 1)	
		End Function
		
		''' <summary>
		''' Destroys records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_BoletimVacina As Object) As Boolean	
			' Registered as the non-default delete method, so data-bound controls call Delete
			' unless configured otherwise.
			Return (BoletimVacina.Destroy(Pk_BoletimVacina) = 1)	
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Id_Aluno As Integer,Id_Vacina As Integer,Ultima_Dose As DateTime,Proxima_Dose As DateTime,Atrasada As Boolean,Terminada As Boolean,Id_Utilizador As Integer,Id_Posto As Integer,Data_Hora_Alt As DateTime,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			Dim item As BoletimVacina = New BoletimVacina()
			
			item.Id_Aluno = Id_Aluno
			item.Id_Vacina = Id_Vacina
			item.Ultima_Dose = Ultima_Dose
			item.Proxima_Dose = Proxima_Dose
			item.Atrasada = Atrasada
			item.Terminada = Terminada
			item.Id_Utilizador = Id_Utilizador
			item.Id_Posto = Id_Posto
			item.Data_Hora_Alt = Data_Hora_Alt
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
		Public Sub Update(Pk_BoletimVacina As Integer,Id_Aluno As Integer,Id_Vacina As Integer,Ultima_Dose As DateTime,Proxima_Dose As DateTime,Atrasada As Boolean,Terminada As Boolean,Id_Utilizador As Integer,Id_Posto As Integer,Data_Hora_Alt As DateTime,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			Dim item As BoletimVacina = New BoletimVacina()
		
			' These two flags make Save write an update keyed on the primary key instead of an
			' insert, without reading the row first.
			item.MarkOld()
			item.IsLoaded = True
			
			' All columns are then assigned, so callers must pass every value, including the
			' original CreatedOn and CreatedBy, or those are overwritten.
			item.Pk_BoletimVacina = Pk_BoletimVacina
			item.Id_Aluno = Id_Aluno
			item.Id_Vacina = Id_Vacina
			item.Ultima_Dose = Ultima_Dose
			item.Proxima_Dose = Proxima_Dose
			item.Atrasada = Atrasada
			item.Terminada = Terminada
			item.Id_Utilizador = Id_Utilizador
			item.Id_Posto = Id_Posto
			item.Data_Hora_Alt = Data_Hora_Alt
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
		
		
			item.Save(UserName)
		End Sub
		#End Region
	End Class
End Namespace
