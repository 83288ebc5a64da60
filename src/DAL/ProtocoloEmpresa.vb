' Maps one row of the dbo.D_ProtocoloEmpresa table to an ActiveRecord object through SubSonic. A
' shared table schema is built the first time it is needed, either when an instance is constructed
' or when Schema is read, and it is registered with the SubSonicProvider so queries can resolve
' the table. The typed column properties read and write values through GetColumnValue and
' SetColumnValue, using the names in the Columns structure. Each nullable Integer or DateTime
' column also has a paired HasValue flag. The positional ...Column accessors depend on the order
' in which the schema adds its columns. The shared Insert and Update methods build a fresh
' instance from plain arguments and save it under the current user's name.
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the D_ProtocoloEmpresa table.
	''' </summary>
	<Serializable()> _
	Public Class ProtocoloEmpresa
        Inherits ActiveRecord(Of ProtocoloEmpresa)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Constructor for a new row: it applies the default values, then marks the record new so
		''' that a save inserts it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is False, neither SetDefaults nor ForceDefaults runs, so the
		''' columns start unset; MarkNew runs in both cases.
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
		''' Loads an existing row by primary key; SetSQLProps runs first so the schema exists before
		''' LoadByKey builds its query.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Loads the row matched by a column name and value; columnName is a database column name
		''' such as those held in the Columns structure.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub
				
		''' <summary>
		''' Every constructor and the Schema getter call this first; it delegates to GetTableSchema,
		''' which builds the schema only while IsSchemaInitialized is False.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region ".Schema Access"
		
		''' <summary>
		''' Return the meta data for this table in lightweight form
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' Lazy path: reading Schema before any instance exists still builds and registers
				' the table metadata.
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		''' <summary>
		''' Adds the columns in a fixed order, and the typed ...Column accessors read Schema.Columns
		''' by index 0 to 10, so inserting or reordering a column here shifts every accessor after
		''' it.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("D_ProtocoloEmpresa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkProtocoloEmpresa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPkProtocoloEmpresa.ColumnName = "PK_ProtocoloEmpresa"
				colvarPkProtocoloEmpresa.DataType = DbType.Int32
				colvarPkProtocoloEmpresa.MaxLength = 0
				colvarPkProtocoloEmpresa.AutoIncrement = True
				colvarPkProtocoloEmpresa.IsNullable = False
				colvarPkProtocoloEmpresa.IsPrimaryKey = True
				colvarPkProtocoloEmpresa.IsForeignKey = False
				colvarPkProtocoloEmpresa.IsReadOnly = False
				schema.Columns.Add(colvarPkProtocoloEmpresa)
				
				' Like every column in this schema, FK_Empresa is flagged IsForeignKey False; it
				' is a plain nullable Int32.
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
				
				Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarAnoLectivo.ColumnName = "AnoLectivo"
				colvarAnoLectivo.DataType = DbType.Int32
				colvarAnoLectivo.MaxLength = 0
				colvarAnoLectivo.AutoIncrement = False
				colvarAnoLectivo.IsNullable = True
				colvarAnoLectivo.IsPrimaryKey = False
				colvarAnoLectivo.IsForeignKey = False
				colvarAnoLectivo.IsReadOnly = False
				schema.Columns.Add(colvarAnoLectivo)
				
				' AnsiString maps to non-Unicode text; 255 is the length recorded for both
				' Clausula and TituloClausula.
				Dim colvarClausula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarClausula.ColumnName = "Clausula"
				colvarClausula.DataType = DbType.AnsiString
				colvarClausula.MaxLength = 255
				colvarClausula.AutoIncrement = False
				colvarClausula.IsNullable = True
				colvarClausula.IsPrimaryKey = False
				colvarClausula.IsForeignKey = False
				colvarClausula.IsReadOnly = False
				schema.Columns.Add(colvarClausula)
				
				Dim colvarTituloClausula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarTituloClausula.ColumnName = "TituloClausula"
				colvarTituloClausula.DataType = DbType.AnsiString
				colvarTituloClausula.MaxLength = 255
				colvarTituloClausula.AutoIncrement = False
				colvarTituloClausula.IsNullable = True
				colvarTituloClausula.IsPrimaryKey = False
				colvarTituloClausula.IsForeignKey = False
				colvarTituloClausula.IsReadOnly = False
				schema.Columns.Add(colvarTituloClausula)
				
				Dim colvarContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarContrato.ColumnName = "Contrato"
				colvarContrato.DataType = DbType.AnsiString
				' This length equals Integer.MaxValue, which leaves Contrato without a practical
				' length limit in the schema.
				colvarContrato.MaxLength = 2147483647
				colvarContrato.AutoIncrement = False
				colvarContrato.IsNullable = True
				colvarContrato.IsPrimaryKey = False
				colvarContrato.IsForeignKey = False
				colvarContrato.IsReadOnly = False
				schema.Columns.Add(colvarContrato)
				
				' These are audit columns; Insert and Update pass their values in explicitly, and
				' the getters substitute 1900-01-01 for a null date.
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
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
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
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarFkProtocolo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkProtocolo.ColumnName = "FK_Protocolo"
				colvarFkProtocolo.DataType = DbType.Int32
				colvarFkProtocolo.MaxLength = 0
				colvarFkProtocolo.AutoIncrement = False
				colvarFkProtocolo.IsNullable = True
				colvarFkProtocolo.IsPrimaryKey = False
				colvarFkProtocolo.IsForeignKey = False
				colvarFkProtocolo.IsReadOnly = False
				schema.Columns.Add(colvarFkProtocolo)
				
				' BaseSchema is the value that Schema returns; registering the schema with the
				' provider under the table name lets provider-level queries resolve
				' D_ProtocoloEmpresa.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_ProtocoloEmpresa",schema)
			End If
		End Sub
		
		#End Region
		
		#Region ".Query Accessor"
		''' <summary>
		''' Returns a Query bound to this table, building the schema first if needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
	#Region ".Columns"		
		<XmlAttribute("Pk_ProtocoloEmpresa")> _
		Public Property Pk_ProtocoloEmpresa() As Integer
			Get
				' Read as a non-nullable Integer because the key column is declared not nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_ProtocoloEmpresa)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_ProtocoloEmpresa, value)
			End Set
		End Property
		<XmlAttribute("Fk_Empresa")> _
		Public Property Fk_Empresa() As Integer
			Get
				' A null FK_Empresa reads as 0, so a stored 0 cannot be told apart from a missing
				' value here; use Fk_EmpresaHasValue for that.
				Dim varFk_Empresa As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa)
				If Not varFk_Empresa.HasValue Then
					Return 0
				Else
					return varFk_Empresa.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' The setter always stores a value; clearing the column to null goes through
				' Fk_EmpresaHasValue = False.
				SetColumnValue(Columns.Fk_Empresa, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_EmpresaHasValue() As Boolean
			Get
				If GetColumnValue(Of Integer?)(Columns.Fk_Empresa).HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Setting True fills a null column with 0 and leaves an existing value untouched;
				' setting False writes Nothing. For example, with FK_Empresa null, True stores 0;
				' with FK_Empresa at 7, it stays 7.
				Dim varFk_Empresa As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa)
				If Value Then
					If Not varFk_Empresa.HasValue Then
						SetColumnValue(Columns.Fk_Empresa, 0)
					End If
				Else
					SetColumnValue(Columns.Fk_Empresa, Nothing)
				End If
			End Set
		End Property
		
		<XmlAttribute("AnoLectivo")> _
		Public Property AnoLectivo() As Integer
			Get
				' Same rule as Fk_Empresa: a null AnoLectivo reads as 0.
				Dim varAnoLectivo As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
				If Not varAnoLectivo.HasValue Then
					Return 0
				Else
					return varAnoLectivo.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.AnoLectivo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AnoLectivoHasValue() As Boolean
			Get
				If GetColumnValue(Of Integer?)(Columns.AnoLectivo).HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Mirrors Fk_EmpresaHasValue: True fills a null with 0, and False clears the
				' column to null.
				Dim varAnoLectivo As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
				If Value Then
					If Not varAnoLectivo.HasValue Then
						SetColumnValue(Columns.AnoLectivo, 0)
					End If
				Else
					SetColumnValue(Columns.AnoLectivo, Nothing)
				End If
			End Set
		End Property
		
		<XmlAttribute("Clausula")> _
		Public Property Clausula() As String
			Get
				' String columns have no HasValue pair, since a String can itself hold Nothing.
				Return GetColumnValue(Of String)(Columns.Clausula)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Clausula, value)
			End Set
		End Property
		
		<XmlAttribute("TituloClausula")> _
		Public Property TituloClausula() As String
			Get
				Return GetColumnValue(Of String)(Columns.TituloClausula)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.TituloClausula, value)
			End Set
		End Property
		
		<XmlAttribute("Contrato")> _
		Public Property Contrato() As String
			Get
				Return GetColumnValue(Of String)(Columns.Contrato)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Contrato, value)
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				' A null CreatedOn reads as 1900-01-01 rather than throwing, so that date doubles
				' as the empty marker; use CreatedOnHasValue to tell the two apart.
				Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If Not varCreatedOn.HasValue Then
					Return New DateTime(1900, 1, 1)
				Else
					return varCreatedOn.Value
				End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' True stores 1900-01-01 only when the column is null, which matches what the
				' getter already reports; False clears the column.
				Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If Value Then
					If Not varCreatedOn.HasValue Then
						SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
					End If
				Else
					SetColumnValue(Columns.CreatedOn, Nothing)
				End If
			End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get
				' Same 1900-01-01 substitution as CreatedOn.
				Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If Not varModifiedOn.HasValue Then
					Return New DateTime(1900, 1, 1)
				Else
					return varModifiedOn.Value
				End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Mirrors CreatedOnHasValue for ModifiedOn.
				Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If Value Then
					If Not varModifiedOn.HasValue Then
						SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
					End If
				Else
					SetColumnValue(Columns.ModifiedOn, Nothing)
				End If
			End Set
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_Protocolo")> _
		Public Property Fk_Protocolo() As Integer
			Get
				' A null FK_Protocolo reads as 0.
				Dim varFk_Protocolo As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Protocolo)
				If Not varFk_Protocolo.HasValue Then
					Return 0
				Else
					return varFk_Protocolo.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Protocolo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ProtocoloHasValue() As Boolean
			Get
				If GetColumnValue(Of Integer?)(Columns.Fk_Protocolo).HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' True fills a null with 0, and False clears the column to null.
				Dim varFk_Protocolo As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Protocolo)
				If Value Then
					If Not varFk_Protocolo.HasValue Then
						SetColumnValue(Columns.Fk_Protocolo, 0)
					End If
				Else
					SetColumnValue(Columns.Fk_Protocolo, Nothing)
				End If
			End Set
		End Property
		
	#End Region
	
		#Region "ObjectDataSource support"
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Empresa As Integer, ByVal varAnoLectivo As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Protocolo As Integer)
			' Every Integer and DateTime setter stores a non-null value, so an argument of 0 or
			' 1900-01-01 is saved as that value, not as null.
			Dim item As ProtocoloEmpresa = New ProtocoloEmpresa()
			item.Fk_Empresa = varFk_Empresa
			item.AnoLectivo = varAnoLectivo
			item.Clausula = varClausula
			item.TituloClausula = varTituloClausula
			item.Contrato = varContrato
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.Fk_Protocolo = varFk_Protocolo
			' The audit user name comes from the web request's user when an HttpContext exists,
			' and otherwise from the thread principal; both paths pass Identity.Name to Save.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Update(ByVal varPk_ProtocoloEmpresa As Integer, ByVal varFk_Empresa As Integer, ByVal varAnoLectivo As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Protocolo As Integer)
			' The instance is not loaded from the database, so every column in the saved row takes
			' the passed argument, including CreatedOn and CreatedBy.
			Dim item As ProtocoloEmpresa = New ProtocoloEmpresa()
			item.Pk_ProtocoloEmpresa = varPk_ProtocoloEmpresa
			item.Fk_Empresa = varFk_Empresa
			item.AnoLectivo = varAnoLectivo
			item.Clausula = varClausula
			item.TituloClausula = varTituloClausula
			item.Contrato = varContrato
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.Fk_Protocolo = varFk_Protocolo
			' Clearing IsNew makes Save treat the object as an existing row keyed by
			' Pk_ProtocoloEmpresa instead of inserting a new one.
			item.IsNew = False
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		#Region "Typed Columns"
		
		
        ''' <summary>
        ''' Index 0 matches the first column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ProtocoloEmpresaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property Fk_EmpresaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property ClausulaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property TituloClausulaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property ContratoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		
        Public Shared ReadOnly Property Fk_ProtocoloColumn() As TableSchema.TableColumn
			Get
				' Index 10 is the last of the eleven columns added in GetTableSchema.
				Return Schema.Columns(10)
			End Get
		End Property
		
		#End Region	
		#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names used by the typed properties; property-style keys such
		''' as Pk_ProtocoloEmpresa map to stored names such as PK_ProtocoloEmpresa.
		''' </summary>
		Public Structure Columns
        	Dim x As Integer
			 Public Shared Pk_ProtocoloEmpresa As String = "PK_ProtocoloEmpresa"
			 Public Shared Fk_Empresa As String = "FK_Empresa"
			 Public Shared AnoLectivo As String = "AnoLectivo"
			 Public Shared Clausula As String = "Clausula"
			 Public Shared TituloClausula As String = "TituloClausula"
			 Public Shared Contrato As String = "Contrato"
			 Public Shared CreatedOn As String = "CreatedOn"
			 Public Shared CreatedBy As String = "CreatedBy"
			 Public Shared ModifiedOn As String = "ModifiedOn"
			 Public Shared ModifiedBy As String = "ModifiedBy"
			 Public Shared Fk_Protocolo As String = "FK_Protocolo"
		End Structure
		#End Region
	End Class
	
End Namespace
