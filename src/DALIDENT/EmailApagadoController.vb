' Exposes EmailApagado records to data-bound pages through SubSonic. The fetch methods fill an
' EmailApagadoCollection from a query reader, Delete and Destroy pass a primary key to the record
' class's static methods, and Insert and Update copy every parameter into a fresh record and call
' Save. The only state kept between calls is the user name that UserName resolves lazily and hands
' to each Save. Update must call MarkOld before Save so that the record is written as an existing
' row rather than inserted.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALIDENT

Namespace DALIDENT
	''' <summary>
	''' Controller class for EMR_EmailApagado
	''' </summary>
	<ComponentModel.DataObject()> _
	Public Class EmailApagadoController
		' Preload our schema..
		Dim thisSchemaLoad As EmailApagado = New EmailApagado()
		''' <summary>
		''' Starts empty; UserName fills it on the first read and then reuses it for as long as this
		''' controller instance lives.
		''' </summary>
		Private strUserName As String = String.Empty
		
		Protected ReadOnly Property UserName() As String
			Get
				' If the identity's name comes back empty, the field stays empty, so the lookup
				' repeats on the next read instead of being cached.
				If strUserName.Length = 0 Then 
					' The current web request's user takes precedence; outside a request, the
					' thread's principal supplies the name.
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
		''' Returns a EmailApagadoCollection object with all the records from the database
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As EmailApagadoCollection
		
			Dim coll As EmailApagadoCollection = New EmailApagadoCollection
			
			' A Query with no conditions over the table schema selects every row;
			' LoadAndCloseReader fills the collection and closes the reader afterwards.
			Dim qry As Query = New Query(EmailApagado.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
		
		''' <summary>
		''' Returns a EmailApagadoCollection object with the records that have the given primary key
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_EmailApagado As Object) As EmailApagadoCollection
		
			' Filters on the PK_EmailApagado column and loads at once; a key that matches nothing
			' gives an empty collection.
			Dim coll As EmailApagadoCollection = New EmailApagadoCollection().Where("PK_EmailApagado", Pk_EmailApagado).Load()
			Return coll	
		End Function
		
		''' <summary>
		''' Returns a EmailApagadoCollection object using the given query object
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EmailApagadoCollection
		
			Dim coll As EmailApagadoCollection = New EmailApagadoCollection()
			' The caller's query runs exactly as built, with no extra filter; passing Nothing
			' throws before any reading.
			coll.LoadAndCloseReader(qry.ExecuteReader)
			Return coll
		End Function
		
	
	
		''' <summary>
		''' Deletes records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_EmailApagado As Object) As Boolean	
			' Returns True only when the call reports exactly one affected row; an unknown key
			' reports zero and gives False.
			Return (EmailApagado.Delete(Pk_EmailApagado) = 1)	
		End Function
		
		''' <summary>
		''' Destroys records from the database by primary key.
		''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_EmailApagado As Object) As Boolean	
			' Same one-row test as Delete, applied to Destroy's result.
			Return (EmailApagado.Destroy(Pk_EmailApagado) = 1)	
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_EmailEnviado As Integer,Programa As String,Fk_Turma As Integer,Fk_Professor As Integer,NIFProfessor As Integer,DataEnvio As DateTime,EmailDe As String,EmailPara As String,Assunto As String,TextoEmail As String,NomeDestinatario As String,EnvioComSucesso As Boolean,Anexos As String,Fk_Utilizador As Integer,TipoUtilizador As String,EnderecoIP As String,Fk_UtilizadorApagou As Integer,TipoUtilizadorApagou As String,EnderecoIPApagou As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			' No primary key is assigned here, so Save treats this new record as an insert.
			Dim item As EmailApagado = New EmailApagado()
			
			item.Fk_EmailEnviado = Fk_EmailEnviado
			item.Programa = Programa
			item.Fk_Turma = Fk_Turma
			item.Fk_Professor = Fk_Professor
			item.NIFProfessor = NIFProfessor
			item.DataEnvio = DataEnvio
			item.EmailDe = EmailDe
			item.EmailPara = EmailPara
			item.Assunto = Assunto
			item.TextoEmail = TextoEmail
			item.NomeDestinatario = NomeDestinatario
			item.EnvioComSucesso = EnvioComSucesso
			item.Anexos = Anexos
			item.Fk_Utilizador = Fk_Utilizador
			item.TipoUtilizador = TipoUtilizador
			item.EnderecoIP = EnderecoIP
			item.Fk_UtilizadorApagou = Fk_UtilizadorApagou
			item.TipoUtilizadorApagou = TipoUtilizadorApagou
			item.EnderecoIPApagou = EnderecoIPApagou
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
		
			' The resolved user name is handed to Save as the acting user.
			item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_EmailApagado As Integer,Fk_EmailEnviado As Integer,Programa As String,Fk_Turma As Integer,Fk_Professor As Integer,NIFProfessor As Integer,DataEnvio As DateTime,EmailDe As String,EmailPara As String,Assunto As String,TextoEmail As String,NomeDestinatario As String,EnvioComSucesso As Boolean,Anexos As String,Fk_Utilizador As Integer,TipoUtilizador As String,EnderecoIP As String,Fk_UtilizadorApagou As Integer,TipoUtilizadorApagou As String,EnderecoIPApagou As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
		
			Dim item As EmailApagado = New EmailApagado()
		
			' MarkOld makes Save issue an update keyed on Pk_EmailApagado instead of an insert;
			' without it, a second row would be added.
			item.MarkOld()
			item.IsLoaded = True
			
			' Nothing is read from the database first, so every column, CreatedOn and CreatedBy
			' included, takes the value passed in. Callers must supply the current values of any
			' columns they do not mean to change.
			item.Pk_EmailApagado = Pk_EmailApagado
			item.Fk_EmailEnviado = Fk_EmailEnviado
			item.Programa = Programa
			item.Fk_Turma = Fk_Turma
			item.Fk_Professor = Fk_Professor
			item.NIFProfessor = NIFProfessor
			item.DataEnvio = DataEnvio
			item.EmailDe = EmailDe
			item.EmailPara = EmailPara
			item.Assunto = Assunto
			item.TextoEmail = TextoEmail
			item.NomeDestinatario = NomeDestinatario
			item.EnvioComSucesso = EnvioComSucesso
			item.Anexos = Anexos
			item.Fk_Utilizador = Fk_Utilizador
			item.TipoUtilizador = TipoUtilizador
			item.EnderecoIP = EnderecoIP
			item.Fk_UtilizadorApagou = Fk_UtilizadorApagou
			item.TipoUtilizadorApagou = TipoUtilizadorApagou
			item.EnderecoIPApagou = EnderecoIPApagou
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
		
		
			item.Save(UserName)
		End Sub
		#End Region
	End Class
End Namespace
