' Maps the RM_UtilizadoresApagados table to a SubSonic ActiveRecord entity. A shared table schema
' is built once, stored in BaseSchema and registered with the SubSonicProvider, and every
' constructor and shared accessor ensures it exists before use. Typed properties read and write
' column values by name through the Columns structure. Nullable columns appear as plain Integer or
' DateTime values, each paired with a HasValue flag. The shared Insert and Update helpers fill a
' fresh instance from arguments and save it under the current user's name.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports SubSonic
Imports SubSonic.Utilities


Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the RM_UtilizadoresApagados table.
	''' </summary>
	<Serializable()> _
	Public Class UtilizadoresApagado
		Inherits ActiveRecord(Of UtilizadoresApagado)
		#Region ".ctors and Default Settings"
		''' <summary>
		''' Constructs a new UtilizadoresApagado object.
		''' </summary>
		Public Sub New()
			' Every constructor ensures the schema first, so the column metadata exists before
			' defaults are applied or a row is loaded.
			Me.SetSQLProps()
			Me.InitSetDefaults()
			' Marks the record as new, so a later Save inserts a row instead of updating one.
			MarkNew()
		End Sub

		''' <summary>
		''' Unlike the parameterless constructor, this one never calls SetDefaults. With True it
		''' uses ForceDefaults instead, and with False no defaults are applied.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			Me.SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub

		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' Constructs a new UtilizadoresApagado object.
		''' </summary>
		Public Sub New(keyID As Object)
			' Defaults are set first and then replaced by the values of the row found by primary
			' key. This instance is not marked new.
			Me.SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads by the value of a named column rather than the key. The name should come from
		''' Columns so that it matches the schema.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' This is shared and can be called repeatedly, because GetTableSchema does nothing once
		''' IsSchemaInitialized is true.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		#End Region

		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema lazily, so CreateQuery and the typed column properties work even if no
		''' instance has been constructed yet.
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
		''' Columns are added in a fixed order, and the typed column properties below fetch them by
		''' position, 0 through 11. Adding, removing or reordering a column here must be matched
		''' there. For example, FK_Professor is the fourth column added, so Fk_ProfessorColumn
		''' returns index 3.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As New TableSchema.Table("RM_UtilizadoresApagados", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns
				Dim colvarPkUtilizadorApagado As New TableSchema.TableColumn(schemaTable)
				colvarPkUtilizadorApagado.ColumnName = "PK_UtilizadorApagado"
				colvarPkUtilizadorApagado.DataType = DbType.Int32
				colvarPkUtilizadorApagado.MaxLength = 0
				' The key is an auto-increment, non-nullable column, so the database supplies its
				' value on insert.
				colvarPkUtilizadorApagado.AutoIncrement = True
				colvarPkUtilizadorApagado.IsNullable = False
				colvarPkUtilizadorApagado.IsPrimaryKey = True
				colvarPkUtilizadorApagado.IsForeignKey = False
				colvarPkUtilizadorApagado.IsReadOnly = False
				schemaTable.Columns.Add(colvarPkUtilizadorApagado)

				Dim colvarFkEscola As New TableSchema.TableColumn(schemaTable)
				colvarFkEscola.ColumnName = "FK_Escola"
				colvarFkEscola.DataType = DbType.Int32
				colvarFkEscola.MaxLength = 0
				colvarFkEscola.AutoIncrement = False
				colvarFkEscola.IsNullable = True
				colvarFkEscola.IsPrimaryKey = False
				' None of the FK_ columns are declared as foreign keys in this schema.
				colvarFkEscola.IsForeignKey = False
				colvarFkEscola.IsReadOnly = False
				schemaTable.Columns.Add(colvarFkEscola)

				Dim colvarFkUtilizador As New TableSchema.TableColumn(schemaTable)
				colvarFkUtilizador.ColumnName = "FK_Utilizador"
				colvarFkUtilizador.DataType = DbType.Int32
				colvarFkUtilizador.MaxLength = 0
				colvarFkUtilizador.AutoIncrement = False
				colvarFkUtilizador.IsNullable = True
				colvarFkUtilizador.IsPrimaryKey = False
				colvarFkUtilizador.IsForeignKey = False
				colvarFkUtilizador.IsReadOnly = False
				schemaTable.Columns.Add(colvarFkUtilizador)

				Dim colvarFkProfessor As New TableSchema.TableColumn(schemaTable)
				colvarFkProfessor.ColumnName = "FK_Professor"
				colvarFkProfessor.DataType = DbType.Int32
				colvarFkProfessor.MaxLength = 0
				colvarFkProfessor.AutoIncrement = False
				colvarFkProfessor.IsNullable = True
				colvarFkProfessor.IsPrimaryKey = False
				colvarFkProfessor.IsForeignKey = False
				colvarFkProfessor.IsReadOnly = False
				schemaTable.Columns.Add(colvarFkProfessor)

				Dim colvarPerfis As New TableSchema.TableColumn(schemaTable)
				colvarPerfis.ColumnName = "Perfis"
				' Text columns are AnsiString with length limits: 50 for Perfis, CreatedBy and
				' ModifiedBy, and 255 for NomeUtilizador, Login and Password.
				colvarPerfis.DataType = DbType.AnsiString
				colvarPerfis.MaxLength = 50
				colvarPerfis.AutoIncrement = False
				colvarPerfis.IsNullable = True
				colvarPerfis.IsPrimaryKey = False
				colvarPerfis.IsForeignKey = False
				colvarPerfis.IsReadOnly = False
				schemaTable.Columns.Add(colvarPerfis)

				Dim colvarNomeUtilizador As New TableSchema.TableColumn(schemaTable)
				colvarNomeUtilizador.ColumnName = "NomeUtilizador"
				colvarNomeUtilizador.DataType = DbType.AnsiString
				colvarNomeUtilizador.MaxLength = 255
				colvarNomeUtilizador.AutoIncrement = False
				colvarNomeUtilizador.IsNullable = True
				colvarNomeUtilizador.IsPrimaryKey = False
				colvarNomeUtilizador.IsForeignKey = False
				colvarNomeUtilizador.IsReadOnly = False
				schemaTable.Columns.Add(colvarNomeUtilizador)

				Dim colvarLogin As New TableSchema.TableColumn(schemaTable)
				colvarLogin.ColumnName = "Login"
				colvarLogin.DataType = DbType.AnsiString
				colvarLogin.MaxLength = 255
				colvarLogin.AutoIncrement = False
				colvarLogin.IsNullable = True
				colvarLogin.IsPrimaryKey = False
				colvarLogin.IsForeignKey = False
				colvarLogin.IsReadOnly = False
				schemaTable.Columns.Add(colvarLogin)

				Dim colvarPassword As New TableSchema.TableColumn(schemaTable)
				colvarPassword.ColumnName = "Password"
				colvarPassword.DataType = DbType.AnsiString
				colvarPassword.MaxLength = 255
				colvarPassword.AutoIncrement = False
				colvarPassword.IsNullable = True
				colvarPassword.IsPrimaryKey = False
				colvarPassword.IsForeignKey = False
				colvarPassword.IsReadOnly = False
				schemaTable.Columns.Add(colvarPassword)

				Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				schemaTable.Columns.Add(colvarCreatedOn)

				Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				schemaTable.Columns.Add(colvarCreatedBy)

				Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				schemaTable.Columns.Add(colvarModifiedOn)

				Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schemaTable.Columns.Add(colvarModifiedBy)

				' Storing the table here is what Schema returns on later calls.
				BaseSchema = schemaTable
				' add this schema to the provider
				' so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("RM_UtilizadoresApagados", schemaTable)
			End If
		End Sub

		''' <summary>
		''' Each call returns a new Query over this table. Going through Schema guarantees the
		''' schema is built first.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region

		#Region "Props"

		<XmlAttribute("Pk_UtilizadorApagado")> _
		Public Property Pk_UtilizadorApagado As Integer
			Get
				' The key is read as a non-nullable Integer, with no fallback value as the foreign
				' key properties have.
				Return GetColumnValue(Of Integer)(Columns.Pk_UtilizadorApagado)
			End Get
			Set
				SetColumnValue(Columns.Pk_UtilizadorApagado, Value)
			End Set
		End Property

		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola As Integer
			Get
				' A null column reads as 0. Use Fk_EscolaHasValue to tell a null apart from a
				' stored 0.
				Dim l_Column = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				Return If(l_Column.HasValue, l_Column.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Escola, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue As Boolean
			Get
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue, True, False)
			End Get
			Set
				' Setting False clears the column to null. Setting True stores 0 only when the
				' column is null, and otherwise leaves it alone. For example, null becomes 0,
				' while 7 stays 7.
				Dim valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				If Not Value Then
					SetColumnValue(Columns.Fk_Escola, Nothing)
				ElseIf Value = True And Not valueInDb.HasValue Then
					SetColumnValue(Columns.Fk_Escola, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Utilizador")> _
		Public Property Fk_Utilizador As Integer
			Get
				' Uses the same null-to-0 mapping as Fk_Escola, with Fk_UtilizadorHasValue as its
				' null flag.
				Dim l_Column = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
				Return If(l_Column.HasValue, l_Column.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Utilizador, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_UtilizadorHasValue As Boolean
			Get
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Utilizador).HasValue, True, False)
			End Get
			Set
				' False nulls the column; True turns a null into 0 and keeps any existing value.
				Dim valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
				If Not Value Then
					SetColumnValue(Columns.Fk_Utilizador, Nothing)
				ElseIf Value = True And Not valueInDb.HasValue Then
					SetColumnValue(Columns.Fk_Utilizador, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Professor")> _
		Public Property Fk_Professor As Integer
			Get
				' A null FK_Professor reads as 0, the same as a stored 0. Only
				' Fk_ProfessorHasValue tells the two apart.
				Dim l_Column = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
				Return If(l_Column.HasValue, l_Column.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Professor, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_ProfessorHasValue As Boolean
			Get
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Professor).HasValue, True, False)
			End Get
			Set
				' This follows the same rules as the other HasValue setters: False sets the column
				' to null, and True only fills a null with 0.
				Dim valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
				If Not Value Then
					SetColumnValue(Columns.Fk_Professor, Nothing)
				ElseIf Value = True And Not valueInDb.HasValue Then
					SetColumnValue(Columns.Fk_Professor, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Perfis")> _
		Public Property Perfis As String
			Get
				' String properties return the column value without a substitute, unlike the
				' numeric and date properties.
				Return GetColumnValue(Of String)(Columns.Perfis)
			End Get
			Set
				SetColumnValue(Columns.Perfis, Value)
			End Set
		End Property

		<XmlAttribute("NomeUtilizador")> _
		Public Property NomeUtilizador As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeUtilizador)
			End Get
			Set
				SetColumnValue(Columns.NomeUtilizador, Value)
			End Set
		End Property

		<XmlAttribute("Login")> _
		Public Property Login As String
			Get
				Return GetColumnValue(Of String)(Columns.Login)
			End Get
			Set
				SetColumnValue(Columns.Login, Value)
			End Set
		End Property

		<XmlAttribute("Password")> _
		Public Property Password As String
			Get
				Return GetColumnValue(Of String)(Columns.Password)
			End Get
			Set
				SetColumnValue(Columns.Password, Value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				Dim l_Column = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				' A null date reads as 1 January 1900. CreatedOnHasValue distinguishes a null from
				' that stored date.
				Return If(l_Column.HasValue, l_Column.Value, New DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.CreatedOn, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
				Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue, True, False)
			End Get
			Set
				' True on a null column stores the same 1900-01-01 date the getter already
				' reports, so the read value is unchanged but the column stops being null.
				Dim valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If Not Value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf Value = True And Not valueInDb.HasValue Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property

		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set
				SetColumnValue(Columns.CreatedBy, Value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				Dim l_Column = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				' Null maps to 1 January 1900, the same as CreatedOn.
				Return If(l_Column.HasValue, l_Column.Value, New DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.ModifiedOn, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
				Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue, True, False)
			End Get
			Set
				' False nulls ModifiedOn; True fills a null with 1900-01-01 and keeps any existing
				' date.
				Dim valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If Not Value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf Value = True And Not valueInDb.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property

		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set
				SetColumnValue(Columns.ModifiedBy, Value)
			End Set
		End Property
		#End Region

		#Region "Functions"

		''' <summary>
		''' The integer and date columns always receive the passed values, so this helper cannot
		''' leave them null. The instance comes from the parameterless constructor, which marks it
		''' new, so Save inserts it and the key is generated by the database.
		''' </summary>
		Public Shared Sub Insert(varFk_Escola As Integer, varFk_Utilizador As Integer, varFk_Professor As Integer, varPerfis As String, varNomeUtilizador As String, varLogin As String, varPassword As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
			Dim item As New UtilizadoresApagado()
			item.Fk_Escola = varFk_Escola
			item.Fk_Utilizador = varFk_Utilizador
			item.Fk_Professor = varFk_Professor
			item.Perfis = varPerfis
			item.NomeUtilizador = varNomeUtilizador
			item.Login = varLogin
			item.Password = varPassword
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			' Save gets the name of the web request's user when an HTTP context exists, and
			' otherwise the name of the current thread principal.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub

		''' <summary>
		''' Builds a new instance from the arguments instead of loading the existing row, so every
		''' column, including the audit fields, takes the value passed in.
		''' </summary>
		Public Shared Sub Update(varPk_UtilizadorApagado As Integer, varFk_Escola As Integer, varFk_Utilizador As Integer, varFk_Professor As Integer, varPerfis As String, varNomeUtilizador As String, varLogin As String, varPassword As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
			Dim item As New UtilizadoresApagado()
			item.Pk_UtilizadorApagado = varPk_UtilizadorApagado
			item.Fk_Escola = varFk_Escola
			item.Fk_Utilizador = varFk_Utilizador
			item.Fk_Professor = varFk_Professor
			item.Perfis = varPerfis
			item.NomeUtilizador = varNomeUtilizador
			item.Login = varLogin
			item.Password = varPassword
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			' Without this, the MarkNew call in the constructor would make Save insert a new row
			' instead of updating the row with varPk_UtilizadorApagado.
			item.IsNew = False
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub

		#End Region

		#Region "Typed Columns"
		Public Shared ReadOnly Property Pk_UtilizadorApagadoColumn As TableSchema.TableColumn
			Get
				' Index 0 is the key, the first column added in GetTableSchema.
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EscolaColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_UtilizadorColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property PerfisColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property NomeUtilizadorColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property LoginColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedByColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedOnColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedByColumn As TableSchema.TableColumn
			Get
				' Index 11 is ModifiedBy, the last column added in GetTableSchema.
				Return Schema.Columns(11)
			End Get
		End Property

		#End Region

		#Region "String Columns"

		''' <summary>
		''' Holds the column names used by every GetColumnValue and SetColumnValue call. Each must
		''' spell the same name as its ColumnName in GetTableSchema; for example, property
		''' Pk_UtilizadorApagado maps to "PK_UtilizadorApagado".
		''' </summary>
		Public Structure Columns
			Public x As Integer
			Public Shared Pk_UtilizadorApagado As String = "PK_UtilizadorApagado"
			Public Shared Fk_Escola As String = "FK_Escola"
			Public Shared Fk_Utilizador As String = "FK_Utilizador"
			Public Shared Fk_Professor As String = "FK_Professor"
			Public Shared Perfis As String = "Perfis"
			Public Shared NomeUtilizador As String = "NomeUtilizador"
			Public Shared Login As String = "Login"
			Public Shared Password As String = "Password"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure

		#End Region
	End Class
End Namespace
