' Maps the D_SistemaSaude table (schema dbo) of the SubSonicProvider data source onto an
' ActiveRecord type with one typed property per column. Every constructor first builds the table
' description and registers it with the provider, so queries built later through Schema or
' CreateQuery can find it. Property getters and setters read and write values through the column
' names held in the Columns structure. The typed column accessors reach the same columns by
' position instead. The shared Insert and Update methods fill a fresh instance from their
' arguments and save it under the web request user's name, or the thread principal's name when
' there is no request.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the D_SistemaSaude table.
	''' </summary>
	<Serializable> _
	Public Class SistemaSaude
		Inherits ActiveRecord(Of SistemaSaude)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Builds the schema, applies defaults, then flags the record as new. Update below
		''' overrides that flag with IsNew = False when the row already exists.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one never calls SetDefaults. With True it
		''' calls ForceDefaults instead; with False the columns get neither. The record is still
		''' flagged new.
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
		''' Loads an existing row by its key value. MarkNew is not called, so the record's state
		''' comes from the load rather than from a new-record flag.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by any column name and value, for example ("Sigla", someText). The name should
		''' match one registered in GetTableSchema.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor and the Schema property funnel through this shared step, so the table
		''' description exists before any column is read or written.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		
		''' <summary>
		''' Builds the schema lazily on first access, so shared helpers such as CreateQuery and the
		''' typed column properties work before any instance has been constructed.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		Private Shared Sub GetTableSchema()
			
			' The IsSchemaInitialized guard turns repeat calls into no-ops. The table is described
			' and registered once, not on every construction.
			If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema As TableSchema.Table = New TableSchema.Table("D_SistemaSaude", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName  = "dbo"
			'columns
			
			Dim colvarPkSistemaSaude As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' The key is the only auto-increment, non-nullable column. Its MaxLength of 0 matches
			' the other Int32 column.
			colvarPkSistemaSaude.ColumnName = "PK_SistemaSaude"
			colvarPkSistemaSaude.DataType = DbType.Int32
			colvarPkSistemaSaude.MaxLength = 0
			colvarPkSistemaSaude.AutoIncrement = true
			colvarPkSistemaSaude.IsNullable = false
			colvarPkSistemaSaude.IsPrimaryKey = true
			colvarPkSistemaSaude.IsForeignKey = false
			colvarPkSistemaSaude.IsReadOnly = false
			
			' The typed column properties rely on this add order: index 0 is the key, 1 is
			' Codigo_SistemaSaude_Dordazo, 2 is Nome and 3 is Sigla. Inserting or reordering a
			' column shifts those indexes.
			schema.Columns.Add(colvarPkSistemaSaude)
			
			Dim colvarCodigoSistemaSaudeDordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Nullable Int32, which is why its property pairs a getter that returns 0 on null with
			' a separate HasValue flag.
			colvarCodigoSistemaSaudeDordazo.ColumnName = "Codigo_SistemaSaude_Dordazo"
			colvarCodigoSistemaSaudeDordazo.DataType = DbType.Int32
			colvarCodigoSistemaSaudeDordazo.MaxLength = 0
			colvarCodigoSistemaSaudeDordazo.AutoIncrement = false
			colvarCodigoSistemaSaudeDordazo.IsNullable = true
			colvarCodigoSistemaSaudeDordazo.IsPrimaryKey = false
			colvarCodigoSistemaSaudeDordazo.IsForeignKey = false
			colvarCodigoSistemaSaudeDordazo.IsReadOnly = false
			
			schema.Columns.Add(colvarCodigoSistemaSaudeDordazo)
			
			Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarNome.ColumnName = "Nome"
			' The AnsiString lengths (255 for Nome, 50 for Sigla) are recorded only in the schema.
			' The property setters in this class do not check them.
			colvarNome.DataType = DbType.AnsiString
			colvarNome.MaxLength = 255
			colvarNome.AutoIncrement = false
			colvarNome.IsNullable = true
			colvarNome.IsPrimaryKey = false
			colvarNome.IsForeignKey = false
			colvarNome.IsReadOnly = false
			
			schema.Columns.Add(colvarNome)
			
			Dim colvarSigla As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarSigla.ColumnName = "Sigla"
			colvarSigla.DataType = DbType.AnsiString
			colvarSigla.MaxLength = 50
			colvarSigla.AutoIncrement = false
			colvarSigla.IsNullable = true
			colvarSigla.IsPrimaryKey = false
			colvarSigla.IsForeignKey = false
			colvarSigla.IsReadOnly = false
			
			schema.Columns.Add(colvarSigla)
			
				' BaseSchema is assigned before the provider entry is added. That entry is keyed
				' by the same table name that was passed to the Table constructor.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_SistemaSaude",schema)
			End If
		End Sub
		
		''' <summary>
		''' Goes through Schema rather than BaseSchema, so the table is registered before the query
		''' is built.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_SistemaSaude")> _
		Public Property Pk_SistemaSaude() As Integer
			Get
				' Read as a plain Integer because the column is declared non-nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_SistemaSaude)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_SistemaSaude, value)
			End Set
		End Property
		
		
		<XmlAttribute("Codigo_SistemaSaude_Dordazo")> _
		Public Property Codigo_SistemaSaude_Dordazo() As Integer
			Get
				' A database null reads as 0, so a stored 0 and a missing value look the same
				' here. Use Codigo_SistemaSaude_DordazoHasValue to tell them apart.
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_SistemaSaude_Dordazo)
					If Not tmpValue.HasValue Then
						Return 0
					Else
						Return tmpValue.Value
					End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Codigo_SistemaSaude_Dordazo, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property Codigo_SistemaSaude_DordazoHasValue() As Boolean
			Get
				' True whenever the column holds a number, including 0.
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_SistemaSaude_Dordazo)
					Return If(tmpValue.HasValue, True, False)
			End Get
			  Set(ByVal value As Boolean)
				' Setting False stores Nothing, a database null. Setting True keeps any existing
				' number and writes 0 only over a null. For example, a stored 7 stays 7, while a
				' null becomes 0.
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_SistemaSaude_Dordazo)
					If Not value Then
						SetColumnValue(Columns.Codigo_SistemaSaude_Dordazo, Nothing)
					ElseIf value And Not tmpValue.HasValue Then
						SetColumnValue(Columns.Codigo_SistemaSaude_Dordazo, 0)
					End If
			  End Set
		End Property
		
		<XmlAttribute("Nome")> _
		Public Property Nome() As String
			Get
				' Nome and Sigla pass Nothing through unchanged, unlike the integer column, which
				' maps null to 0.
				Return GetColumnValue(Of String)(Columns.Nome)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Nome, value)
			End Set
		End Property
		
		<XmlAttribute("Sigla")> _
		Public Property Sigla() As String
			Get
				Return GetColumnValue(Of String)(Columns.Sigla)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Sigla, value)
			End Set
		End Property
		
		#End Region
		
		
		#Region "PrimaryKey Methods"
		
		
		
		#End Region
		
		
		
		
		
		#Region "Deep Save"
		
		#End Region
			
		#Region "Create Methods"
		''' <summary>
		''' The code argument is a plain Integer, so this path never leaves
		''' Codigo_SistemaSaude_Dordazo null; passing 0 stores 0. The audit name comes from the
		''' request user when an HttpContext exists, otherwise from the thread principal.
		''' </summary>
		Public Shared Sub Insert(ByVal varCodigo_SistemaSaude_Dordazo As Integer, ByVal varNome As String, ByVal varSigla As String)
			Dim item As New SistemaSaude()
			
			item.Codigo_SistemaSaude_Dordazo = varCodigo_SistemaSaude_Dordazo
			
			item.Nome = varNome
			
			item.Sigla = varSigla
			
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		
		#End Region
		
		#Region "Update Method"
		
		''' <summary>
		''' Builds the row in memory without reading it first, and the key picks which row is
		''' written. IsNew = False makes Save treat the record as existing. The code, Nome and Sigla
		''' all come from the arguments, so each call writes the passed values for them.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_SistemaSaude As Integer, ByVal varCodigo_SistemaSaude_Dordazo As Integer, ByVal varNome As String, ByVal varSigla As String)
			Dim item As New SistemaSaude()
			
				item.Pk_SistemaSaude = varPk_SistemaSaude
			
				item.Codigo_SistemaSaude_Dordazo = varCodigo_SistemaSaude_Dordazo
			
				item.Nome = varNome
			
				item.Sigla = varSigla
			
			item.IsNew = False
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		#End Region
	
		#Region "Typed Columns"
		
		''' <summary>
		''' Each accessor indexes Schema.Columns by the add order in GetTableSchema, and builds the
		''' schema on first use through Schema.
		''' </summary>
		Public Shared ReadOnly Property Pk_SistemaSaudeColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Codigo_SistemaSaude_DordazoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property SiglaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		#End Region
	
		#Region "Delete Methods"
		
		#End Region
	
		#Region "Columns Struct"
		Public Structure Columns
			Public x As Integer
			''' <summary>
			''' Shared strings holding the database column names. The key's field is spelled
			''' Pk_SistemaSaude, while the column it names is PK_SistemaSaude.
			''' </summary>
			Public Shared Pk_SistemaSaude As String = "PK_SistemaSaude"
			Public Shared Codigo_SistemaSaude_Dordazo As String = "Codigo_SistemaSaude_Dordazo"
			Public Shared Nome As String = "Nome"
			Public Shared Sigla As String = "Sigla"
		End Structure


		#End Region
		
	End Class
End Namespace
