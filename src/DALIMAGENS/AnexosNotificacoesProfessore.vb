Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIMAGENS
	''' <summary>
	''' Strongly-typed collection for the AnexosNotificacoesProfessore class.
	''' </summary>
	<Serializable()> _
	Public Class AnexosNotificacoesProfessoreCollection
		Inherits ActiveList(Of AnexosNotificacoesProfessore, AnexosNotificacoesProfessoreCollection)

	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the AnexosNotificacoesProfessores table.
	''' </summary>
	<Serializable()> _
	Public Class AnexosNotificacoesProfessore
		Inherits ActiveRecord(Of AnexosNotificacoesProfessore)

		#Region " .ctors and Default Settings "

		''' <summary>
		''' Applies the code defaults and marks the record new, so a later Save inserts a row.
		''' SetSQLProps runs first so the schema exists before any column value is set.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			SetDefaults()
			MarkNew()
		End Sub

		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

		''' <summary>
		''' Built lazily, so shared callers can reach the table definition before any instance has
		''' been constructed.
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
			' The schema is built once and shared by all instances, so later calls find it
			' initialized and do nothing.
			If Not IsSchemaInitialized Then
				Dim tableSchema As New TableSchema.Table("AnexosNotificacoesProfessores", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
				tableSchema.Columns = New TableSchema.TableColumnCollection()
				tableSchema.SchemaName = "dbo"
				' Column indexes follow the order of these calls, from the key at 0 to ModifiedBy
				' at 7. Only this call passes True, so the key is the one auto-incremented,
				' non-null primary key.
				AddColumn(tableSchema, Columns.Pk_AnexosNotificacoesProfessores, DbType.Int32, 0, True)
				AddColumn(tableSchema, Columns.Fk_NotificacaoProfessor, DbType.Int32, 0, False)
				AddColumn(tableSchema, Columns.NomeAnexo, DbType.AnsiString, 255, False)
				' 2147483647 is Int32.MaxValue, so the attachment bytes have no fixed length limit
				' in this schema.
				AddColumn(tableSchema, Columns.FicheiroAnexo, DbType.Binary, 2147483647, False)
				AddColumn(tableSchema, Columns.CreatedOn, DbType.DateTime, 0, False)
				AddColumn(tableSchema, Columns.CreatedBy, DbType.AnsiString, 50, False)
				AddColumn(tableSchema, Columns.ModifiedOn, DbType.DateTime, 0, False)
				AddColumn(tableSchema, Columns.ModifiedBy, DbType.AnsiString, 50, False)
				' BaseSchema is set here, so Schema returns it from now on without rebuilding. The
				' provider registration then lets queries built elsewhere resolve this table by
				' name.
				BaseSchema = tableSchema
				DataService.Providers("SubSonicProviderImagens").AddSchema("AnexosNotificacoesProfessores", tableSchema)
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
			' One flag drives three settings: True gives an auto-incremented, non-null primary
			' key, and False gives a plain nullable column.
			col.AutoIncrement = isKey
			col.IsNullable = Not isKey
			col.IsPrimaryKey = isKey
			col.IsForeignKey = False
			col.IsReadOnly = False
			tableSchema.Columns.Add(col)
		End Sub

		#End Region

		#Region " Props "

		<XmlAttribute("Pk_AnexosNotificacoesProfessores")> _
		Public Property Pk_AnexosNotificacoesProfessores As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_AnexosNotificacoesProfessores)
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Pk_AnexosNotificacoesProfessores, Value)
			End Set
		End Property

		<XmlAttribute("Fk_NotificacaoProfessor")> _
		Public Property Fk_NotificacaoProfessor As Integer
			Get
				' Read as nullable because the column allows null. A null column and a stored 0
				' both return 0, and the setter takes an Integer, so it can never store null.
				Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_NotificacaoProfessor)
				Return If(Not colValue.HasValue, 0, colValue.Value)
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Fk_NotificacaoProfessor, Value)
			End Set
		End Property

		<XmlAttribute("NomeAnexo")> _
		Public Property NomeAnexo As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeAnexo)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.NomeAnexo, Value)
			End Set
		End Property

		<XmlAttribute("FicheiroAnexo")> _
		Public Property FicheiroAnexo As Byte()
			Get
				Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)
			End Get
			Set(ByVal Value As Byte())
				SetColumnValue(Columns.FicheiroAnexo, Value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As Date
			Get
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				' A null column reads as 1 January 1900, so that date and a missing value look the
				' same through this property.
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
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				' Same rule as CreatedOn: a null column comes back as 1 January 1900.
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
		''' Each string is both the ColumnName passed to AddColumn and the key the properties read
		''' and write. Editing one changes the column that both the schema and the properties refer
		''' to.
		''' </summary>
		Public Structure Columns
			''' <summary>
			''' A VB Structure must declare at least one instance member, and Shared fields do not
			''' count, so this field keeps the type valid.
			''' </summary>
			Dim x As Integer
			Public Shared Pk_AnexosNotificacoesProfessores As String = "PK_AnexosNotificacoesProfessores"
			Public Shared Fk_NotificacaoProfessor As String = "FK_NotificacaoProfessor"
			Public Shared NomeAnexo As String = "NomeAnexo"
			Public Shared FicheiroAnexo As String = "FicheiroAnexo"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure
		#End Region

	End Class
End Namespace
