' Maps one database table of nine columns onto an object built on SubSonic's ActiveRecord. A
' shared table schema is built lazily, once, and registered with the "SubSonicProvider" provider
' so later queries can find it. Every constructor and the Schema property go through SetSQLProps,
' so the schema exists before any column is read or written. Typed properties read and write
' values by column name through the Columns structure. Nulls read as 0 or 1 Jan 1900, and
' companion HasValue properties detect or set real nulls. The shared Insert and Update methods
' build an object from their arguments and save it under the current web or thread user name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports GalmelioServices.Interfaces

Namespace DAL

	''' <summary>
	''' This is an ActiveRecord class which wraps the M_MatriculaAlunoFCTEstagio table.
	''' </summary>
	<Serializable()> _
	Public Class MatriculaAlunoFCTEstagio
		Inherits ActiveRecord(Of MatriculaAlunoFCTEstagio)
		
		#Region " .ctors and Default Settings "
		
		''' <summary>
		''' Builds the schema before defaults are applied, so the column list exists when
		''' SetDefaults runs. MarkNew flags the object as unsaved, so a later Save inserts a row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is False, no defaults are applied at all. When it is True,
		''' ForceDefaults replaces the SetDefaults call used by the other constructors. Either way
		''' the object is marked new.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Applies defaults, then loads the row whose primary key equals keyID.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by an arbitrary column. columnName should be a database column name, such as the
		''' values held in Columns, not a property name.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Shared entry point used by every constructor and by Schema. The actual work runs only
		''' while the schema is not yet initialized.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region " Schema and Query Accessor  "
		
		''' <summary>
		''' Builds the schema on first access, so shared members such as CreateQuery and the typed
		''' column properties work before any instance has been created.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		''' <summary>
		''' Does nothing once IsSchemaInitialized is true. The order of the Add calls below fixes
		''' the indexes used by the typed column properties: PK_MatriculaAlunoFCTEstagio is 0 and
		''' ModifiedBy is 8. Reordering, inserting or removing an Add shifts every later index.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_MatriculaAlunoFCTEstagio", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkMatriculaAlunoFCTEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' An identity primary key: AutoIncrement True means the database generates the
				' value on insert, and the column can never be null.
				colvarPkMatriculaAlunoFCTEstagio.ColumnName = "PK_MatriculaAlunoFCTEstagio"
				colvarPkMatriculaAlunoFCTEstagio.DataType = DbType.Int32
				colvarPkMatriculaAlunoFCTEstagio.MaxLength = 0
				colvarPkMatriculaAlunoFCTEstagio.AutoIncrement = True
				colvarPkMatriculaAlunoFCTEstagio.IsNullable = False
				colvarPkMatriculaAlunoFCTEstagio.IsPrimaryKey = True
				colvarPkMatriculaAlunoFCTEstagio.IsForeignKey = False
				colvarPkMatriculaAlunoFCTEstagio.IsReadOnly = False
				schema.Columns.Add(colvarPkMatriculaAlunoFCTEstagio)
				
				' The four FK_ columns are nullable integers, and all are flagged IsForeignKey
				' False despite their names.
				Dim colvarFkMatriculaAlunoFCT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkMatriculaAlunoFCT.ColumnName = "FK_MatriculaAlunoFCT"
				colvarFkMatriculaAlunoFCT.DataType = DbType.Int32
				colvarFkMatriculaAlunoFCT.MaxLength = 0
				colvarFkMatriculaAlunoFCT.AutoIncrement = False
				colvarFkMatriculaAlunoFCT.IsNullable = True
				colvarFkMatriculaAlunoFCT.IsPrimaryKey = False
				colvarFkMatriculaAlunoFCT.IsForeignKey = False
				colvarFkMatriculaAlunoFCT.IsReadOnly = False
				schema.Columns.Add(colvarFkMatriculaAlunoFCT)
				
				Dim colvarFkEmpresa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkEmpresa.ColumnName = "FK_Empresa"
				colvarFkEmpresa.DataType = DbType.Int32
				colvarFkEmpresa.MaxLength = 0
				colvarFkEmpresa.AutoIncrement = False
				colvarFkEmpresa.IsNullable = True
				colvarFkEmpresa.IsPrimaryKey = False
				colvarFkEmpresa.IsForeignKey = False
				colvarFkEmpresa.IsReadOnly = False
				schema.Columns.Add(colvarFkEmpresa)
				
				Dim colvarFkMonitor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkMonitor.ColumnName = "FK_Monitor"
				colvarFkMonitor.DataType = DbType.Int32
				colvarFkMonitor.MaxLength = 0
				colvarFkMonitor.AutoIncrement = False
				colvarFkMonitor.IsNullable = True
				colvarFkMonitor.IsPrimaryKey = False
				colvarFkMonitor.IsForeignKey = False
				colvarFkMonitor.IsReadOnly = False
				schema.Columns.Add(colvarFkMonitor)
				
				Dim colvarFkProfessorOrientador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkProfessorOrientador.ColumnName = "FK_ProfessorOrientador"
				colvarFkProfessorOrientador.DataType = DbType.Int32
				colvarFkProfessorOrientador.MaxLength = 0
				colvarFkProfessorOrientador.AutoIncrement = False
				colvarFkProfessorOrientador.IsNullable = True
				colvarFkProfessorOrientador.IsPrimaryKey = False
				colvarFkProfessorOrientador.IsForeignKey = False
				colvarFkProfessorOrientador.IsReadOnly = False
				schema.Columns.Add(colvarFkProfessorOrientador)
				
				' Both audit date columns are nullable DateTime, which is why their properties
				' need a fallback date and a HasValue companion.
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				' AnsiString with MaxLength 100 describes a non-Unicode text column of up to 100
				' characters. ModifiedBy uses the same definition.
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 100
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 100
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schema.Columns.Add(colvarModifiedBy)
				
				' BaseSchema and the provider registration hold the same schema instance, so
				' Schema and provider queries see identical columns.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaAlunoFCTEstagio",schema)
			End If
		End Sub
		
		''' <summary>
		''' Returns a new Query over this table. It works without an instance because Schema builds
		''' the table definition on demand.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_MatriculaAlunoFCTEstagio")> _
		Public Property Pk_MatriculaAlunoFCTEstagio() As Integer
			Get
				' Read as a plain Integer with no null handling, since the column is not nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaAlunoFCTEstagio)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Pk_MatriculaAlunoFCTEstagio, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_MatriculaAlunoFCT")> _
		Public Property Fk_MatriculaAlunoFCT() As Integer
			Get
				' A null column reads as 0, so a stored 0 and a null look the same here. Use
				' Fk_MatriculaAlunoFCTHasValue to tell them apart.
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_MatriculaAlunoFCT, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting False stores null. Setting True stores 0 only if the column is currently null,
		''' and leaves an existing value alone. For example, with 7 stored, True keeps 7, False
		''' makes it null, and True again gives 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MatriculaAlunoFCTHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT).HasValue
			End Get
			Set(value As Boolean)
				Dim oValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT)
				If (Not value) Then
					SetColumnValue(Columns.Fk_MatriculaAlunoFCT, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					SetColumnValue(Columns.Fk_MatriculaAlunoFCT, 0)
				End If
			End Set
		End Property
		
		<XmlAttribute("Fk_Empresa")> _
		Public Property Fk_Empresa() As Integer
			Get
				' Same null-to-0 reading as Fk_MatriculaAlunoFCT. Fk_EmpresaHasValue distinguishes
				' the cases.
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Empresa), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Empresa, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_EmpresaHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Empresa).HasValue
			End Get
			Set(value As Boolean)
				' Same rules as Fk_MatriculaAlunoFCTHasValue: False clears to null, and True fills
				' a null with 0 without replacing a value.
				Dim oValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa)
				If (Not value) Then
					SetColumnValue(Columns.Fk_Empresa, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					SetColumnValue(Columns.Fk_Empresa, 0)
				End If
			End Set
		End Property
		
		<XmlAttribute("Fk_Monitor")> _
		Public Property Fk_Monitor() As Integer
			Get
				' Null reads as 0. Check Fk_MonitorHasValue for a real null.
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Monitor), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Monitor, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_MonitorHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Monitor).HasValue
			End Get
			Set(value As Boolean)
				Dim oValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Monitor)
				If (Not value) Then
					SetColumnValue(Columns.Fk_Monitor, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					SetColumnValue(Columns.Fk_Monitor, 0)
				End If
			End Set
		End Property
		
		<XmlAttribute("Fk_ProfessorOrientador")> _
		Public Property Fk_ProfessorOrientador() As Integer
			Get
				' Null reads as 0. Check Fk_ProfessorOrientadorHasValue for a real null.
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_ProfessorOrientador, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ProfessorOrientadorHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador).HasValue
			End Get
			Set(value As Boolean)
				Dim oValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador)
				If (Not value) Then
					SetColumnValue(Columns.Fk_ProfessorOrientador, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					SetColumnValue(Columns.Fk_ProfessorOrientador, 0)
				End If
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As Date
			Get
				' A null CreatedOn reads as 1 Jan 1900, so a stored 1 Jan 1900 cannot be told from
				' null without CreatedOnHasValue.
				Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn), New Date(1900, 1, 1))
			End Get
			Set(value As Date)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
			End Get
			Set(value As Boolean)
				Dim oValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If (Not value) Then
					SetColumnValue(Columns.CreatedOn, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					' Filling a null with 1 Jan 1900 matches the getter's fallback, so the read
					' value does not change, but the column stops being null.
					SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				' No fallback here: a null column is returned as Nothing.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As Date
			Get
				' Same 1 Jan 1900 fallback as CreatedOn. ModifiedOnHasValue distinguishes a real
				' null.
				Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn), New Date(1900, 1, 1))
			End Get
			Set(value As Date)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue
			End Get
			Set(value As Boolean)
				Dim oValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If (Not value) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
					
				ElseIf value And (Not oValue.HasValue) Then
					SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
		
		#End Region
		
		#Region "ForeignKey Properties"
		
		#End Region
		
		
		#Region "Aggregate Functions"
		
		#End Region
		
		#Region "Currency Helpers"
		
		#End Region
		
		
		#Region "Private Members for Lazy Load Columns"
		#End Region
		
		
		#Region " ObjectDataSource support "
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Insert(varFk_MatriculaAlunoFCT As Integer,varFk_Empresa As Integer,varFk_Monitor As Integer,varFk_ProfessorOrientador As Integer,varCreatedOn As Date,varCreatedBy As String,varModifiedOn As Date,varModifiedBy As String)
			' The new object is marked new, so Save inserts and the database assigns the primary
			' key. Each foreign key argument is stored as given, so this method never writes null
			' to those columns; a 0 argument is saved as 0, not null.
			Dim item As MatriculaAlunoFCTEstagio = New MatriculaAlunoFCTEstagio()
			
			item.Fk_MatriculaAlunoFCT = varFk_MatriculaAlunoFCT
			
			item.Fk_Empresa = varFk_Empresa
			
			item.Fk_Monitor = varFk_Monitor
			
			item.Fk_ProfessorOrientador = varFk_ProfessorOrientador
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
		
			' Uses the web request's user name inside an HTTP request, otherwise the current
			' thread principal's name. Either name is passed to Save as the acting user.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
	
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Update(varPk_MatriculaAlunoFCTEstagio As Integer,varFk_MatriculaAlunoFCT As Integer,varFk_Empresa As Integer,varFk_Monitor As Integer,varFk_ProfessorOrientador As Integer,varCreatedOn As Date,varCreatedBy As String,varModifiedOn As Date,varModifiedBy As String)
			' The object is built from the arguments rather than loaded, so every column,
			' including CreatedOn and CreatedBy, is overwritten with the values passed in.
			Dim item As MatriculaAlunoFCTEstagio = New MatriculaAlunoFCTEstagio()
			
				item.Pk_MatriculaAlunoFCTEstagio = varPk_MatriculaAlunoFCTEstagio
			
				item.Fk_MatriculaAlunoFCT = varFk_MatriculaAlunoFCT
			
				item.Fk_Empresa = varFk_Empresa
			
				item.Fk_Monitor = varFk_Monitor
			
				item.Fk_ProfessorOrientador = varFk_ProfessorOrientador
			
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
			' Clearing IsNew makes Save issue an update for the row matching
			' varPk_MatriculaAlunoFCTEstagio instead of an insert.
			item.IsNew = False
			
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
	
	
		#Region "Typed Columns"
		
		Public Shared ReadOnly Property Pk_MatriculaAlunoFCTEstagioColumn() As TableSchema.TableColumn
			Get
				' Each typed column property indexes into the schema by the order in which
				' GetTableSchema added the columns. Index 0 here is the primary key.
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_MatriculaAlunoFCTColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_EmpresaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_MonitorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ProfessorOrientadorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				' Index 8 is the last column added, ModifiedBy. Keep these indexes in step with
				' GetTableSchema.
				Return Schema.Columns(8)
			End Get
		End Property
		
		#End Region
		
		#Region "Columns Struct"
		''' <summary>
		''' The string values must match the ColumnName values set in GetTableSchema, because the
		''' properties look columns up by these strings. The fields are Shared but not ReadOnly, so
		''' assigning one changes the lookup for every instance.
		''' </summary>
		Public Structure Columns
			Dim x As Integer
			Public Shared Pk_MatriculaAlunoFCTEstagio As String = "PK_MatriculaAlunoFCTEstagio"
			Public Shared Fk_MatriculaAlunoFCT As String = "FK_MatriculaAlunoFCT"
			Public Shared Fk_Empresa As String = "FK_Empresa"
			Public Shared Fk_Monitor As String = "FK_Monitor"
			Public Shared Fk_ProfessorOrientador As String = "FK_ProfessorOrientador"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure
		#End Region
		
		
	End Class
	
End Namespace
