Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the H_Sala table.
	''' </summary>
	<Serializable()> _
	Public Class Sala
		Inherits ActiveRecord(Of Sala)

		#Region " .ctors and Default Settings "

		''' <summary>
		''' A new record gets the schema and defaults, then is marked new so that saving it inserts
		''' a row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			SetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' The schema must exist before LoadByKey, which reads the row matching keyID into this
		''' record.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			SetDefaults()
			LoadByKey(keyID)
		End Sub

		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' The schema is built lazily on first access, so static queries can use it before
				' any instance is created.
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property

		Private Shared Sub GetTableSchema()
			' The build runs only while the schema is not initialized, so the column list is
			' created once rather than on every constructor call.
			If Not IsSchemaInitialized Then
				Dim tableSchema As New TableSchema.Table("H_Sala", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				tableSchema.Columns = New TableSchema.TableColumnCollection()
				tableSchema.SchemaName = "dbo"
				' Pk_Sala is the only column passed as key; string lengths follow the table's
				' varchar sizes, and 0 is used for non-string types.
				AddColumn(tableSchema, Columns.Pk_Sala, DbType.Int32, 0, True)
				AddColumn(tableSchema, Columns.Sala, DbType.AnsiString, 100, False)
				AddColumn(tableSchema, Columns.Abreviatura, DbType.AnsiString, 50, False)
				AddColumn(tableSchema, Columns.CreatedOn, DbType.DateTime, 0, False)
				AddColumn(tableSchema, Columns.CreatedBy, DbType.AnsiString, 50, False)
				AddColumn(tableSchema, Columns.ModifiedOn, DbType.DateTime, 0, False)
				AddColumn(tableSchema, Columns.ModifiedBy, DbType.AnsiString, 50, False)
				' Setting BaseSchema and registering it with the provider under H_Sala lets
				' queries built by table name find these columns.
				BaseSchema = tableSchema
				DataService.Providers("SubSonicProvider").AddSchema("H_Sala", tableSchema)
			End If
		End Sub

		''' <summary>
		''' Only the key is auto-incremented, not nullable and primary; every other column is
		''' nullable, as in the CREATE TABLE of the update scripts.
		''' </summary>
		Private Shared Sub AddColumn(tableSchema As TableSchema.Table, name As String, type As DbType, maxLength As Integer, isKey As Boolean)
			Dim col As New TableSchema.TableColumn(tableSchema)
			col.ColumnName = name
			col.DataType = type
			col.MaxLength = maxLength
			' The one isKey flag drives three settings, so a key column is auto-increment, primary
			' and not nullable, and any other column is the reverse.
			col.AutoIncrement = isKey
			col.IsNullable = Not isKey
			col.IsPrimaryKey = isKey
			col.IsForeignKey = False
			col.IsReadOnly = False
			tableSchema.Columns.Add(col)
		End Sub

		#End Region

		#Region " Props "

		<XmlAttribute("Pk_Sala")> _
		Public Property Pk_Sala As Integer
			Get
				' Values are read and written through the base record by column name, so the
				' Columns strings must match the table.
				Return GetColumnValue(Of Integer)(Columns.Pk_Sala)
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Pk_Sala, Value)
			End Set
		End Property

		<XmlAttribute("Sala")> _
		Public Property Sala As String
			Get
				Return GetColumnValue(Of String)(Columns.Sala)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.Sala, Value)
			End Set
		End Property

		<XmlAttribute("Abreviatura")> _
		Public Property Abreviatura As String
			Get
				Return GetColumnValue(Of String)(Columns.Abreviatura)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.Abreviatura, Value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As Date
			Get
				' A null date comes back as 1 January 1900 instead of failing, so a stored
				' 1900-01-01 cannot be told apart from a missing value.
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				Return If(Not colValue.HasValue, New Date(1900, 1, 1), colValue.Value)
			End Get
			Set(ByVal Value As Date)
				SetColumnValue(Columns.CreatedOn, Value)
			End Set
		End Property

		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.CreatedBy, Value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As Date
			Get
				' Same null handling as CreatedOn: no ModifiedOn value reads as 1 January 1900.
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				Return If(Not colValue.HasValue, New Date(1900, 1, 1), colValue.Value)
			End Get
			Set(ByVal Value As Date)
				SetColumnValue(Columns.ModifiedOn, Value)
			End Set
		End Property

		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.ModifiedBy, Value)
			End Set
		End Property

		#End Region

		#Region " Columns Struct "
		''' <summary>
		''' The shared strings hold the database column names used by the schema and by every
		''' property accessor.
		''' </summary>
		Public Structure Columns
			''' <summary>
			''' A Visual Basic structure must declare at least one instance member, which this field
			''' provides; it is never read here.
			''' </summary>
			Dim x As Integer
			Public Shared Pk_Sala As String = "PK_Sala"
			Public Shared Sala As String = "Sala"
			Public Shared Abreviatura As String = "Abreviatura"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure
		#End Region

	End Class
End Namespace
