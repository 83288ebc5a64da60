' Maps the D_MonitorEmpresa table to a SubSonic ActiveRecord class and a matching list class. The
' table schema is built once, kept in BaseSchema and registered with the "SubSonicProvider"
' provider. Each constructor, Schema, CreateQuery and the typed column accessors reach that schema
' through SetSQLProps or Schema. Each property reads and writes its column by the name held in
' Columns, and nullable integer and date columns are shown as plain values plus a HasValue flag.
' Insert and Update build a record from arguments and save it under the current web or thread
' user's name, while Filter trims a loaded list in memory by its where clauses.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' Controlled collection class for D_MonitorEmpresa
	''' </summary>
	<Serializable> _
	Public Class MonitorEmpresaCollection
		Inherits ActiveList(Of MonitorEmpresa, MonitorEmpresaCollection)
		''' <summary>
		''' Removes in place each item that fails an Equals where clause and returns this same list,
		''' so the call can be chained; clauses with any other comparison never remove an item.
		''' </summary>
		Public Function Filter() As MonitorEmpresaCollection
			' Walks from the end so that removing item i only shifts items already visited; with 3
			' items, removing index 2 leaves indexes 1 and 0 where they were.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As MonitorEmpresa = Me(i)
				' Clauses are checked in turn, and the first failing one removes the item.
				For Each w As [Where] In wheres
					Dim removeItem As Boolean = False

					' The clause's column name is matched to a public instance property ignoring
					' case, so "fk_empresa" finds Fk_Empresa.
					Dim prop As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim val As Object = prop.GetValue(item, Nothing)
						Select Case w.Comparison
							Case Comparison.Equals
								' Object.Equals also compares the boxed types, so the parameter
								' must have the property's own type: a boxed Integer 5 does not
								' equal a boxed Long 5, and that item is removed.
								If Not Object.Equals(val, w.ParameterValue) Then
									removeItem = True
								End If
						End Select
					End If

					If removeItem Then
						Me.Remove(item)
						' Leaves the clause loop once the item is gone, so the same item is never
						' removed twice.
						Exit For
					End If
				Next
			Next
			Return Me
		End Function

	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the D_MonitorEmpresa table.
	''' </summary>
	<Serializable> _
	Public Class MonitorEmpresa
		Inherits ActiveRecord(Of MonitorEmpresa)
		#Region "Default Settings"
		''' <summary>
		''' Every constructor calls this first; it only builds the schema, and the guard inside
		''' GetTableSchema makes repeat calls do nothing.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		#End Region

		#Region "Schema Accessor"
		''' <summary>
		''' Builds the shared table description on first access, so static helpers such as
		''' CreateQuery work before any instance exists.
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
		''' Adds columns in a fixed order, and the typed column properties index into that order
		''' (PK_MonitorEmpresa at 0 up to ModifiedBy at 10), so adding or moving a column here
		''' changes what they return.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As New TableSchema.Table("D_MonitorEmpresa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns

				Dim colvarPk_MonitorEmpresa As New TableSchema.TableColumn(schemaTable)
				' Only the key column is auto-incremented and non-nullable; every other column
				' accepts null.
				colvarPk_MonitorEmpresa.ColumnName = "PK_MonitorEmpresa"
				colvarPk_MonitorEmpresa.DataType = DbType.Int32
				colvarPk_MonitorEmpresa.MaxLength = 0
				colvarPk_MonitorEmpresa.AutoIncrement = True
				colvarPk_MonitorEmpresa.IsNullable = False
				colvarPk_MonitorEmpresa.IsPrimaryKey = True
				colvarPk_MonitorEmpresa.IsForeignKey = False
				colvarPk_MonitorEmpresa.IsReadOnly = False
				schemaTable.Columns.Add(colvarPk_MonitorEmpresa)

				Dim colvarFk_Empresa As New TableSchema.TableColumn(schemaTable)
				colvarFk_Empresa.ColumnName = "FK_Empresa"
				colvarFk_Empresa.DataType = DbType.Int32
				colvarFk_Empresa.MaxLength = 0
				colvarFk_Empresa.AutoIncrement = False
				colvarFk_Empresa.IsNullable = True
				colvarFk_Empresa.IsPrimaryKey = False
				colvarFk_Empresa.IsForeignKey = False
				colvarFk_Empresa.IsReadOnly = False
				schemaTable.Columns.Add(colvarFk_Empresa)

				Dim colvarNome As New TableSchema.TableColumn(schemaTable)
				colvarNome.ColumnName = "Nome"
				' AnsiString with MaxLength 255 describes non-Unicode text of up to 255
				' characters; Telefone, CreatedBy and ModifiedBy allow 50.
				colvarNome.DataType = DbType.AnsiString
				colvarNome.MaxLength = 255
				colvarNome.AutoIncrement = False
				colvarNome.IsNullable = True
				colvarNome.IsPrimaryKey = False
				colvarNome.IsForeignKey = False
				colvarNome.IsReadOnly = False
				schemaTable.Columns.Add(colvarNome)

				Dim colvarNomeReduzido As New TableSchema.TableColumn(schemaTable)
				colvarNomeReduzido.ColumnName = "NomeReduzido"
				colvarNomeReduzido.DataType = DbType.AnsiString
				colvarNomeReduzido.MaxLength = 255
				colvarNomeReduzido.AutoIncrement = False
				colvarNomeReduzido.IsNullable = True
				colvarNomeReduzido.IsPrimaryKey = False
				colvarNomeReduzido.IsForeignKey = False
				colvarNomeReduzido.IsReadOnly = False
				schemaTable.Columns.Add(colvarNomeReduzido)

				Dim colvarCargo As New TableSchema.TableColumn(schemaTable)
				colvarCargo.ColumnName = "Cargo"
				colvarCargo.DataType = DbType.AnsiString
				colvarCargo.MaxLength = 255
				colvarCargo.AutoIncrement = False
				colvarCargo.IsNullable = True
				colvarCargo.IsPrimaryKey = False
				colvarCargo.IsForeignKey = False
				colvarCargo.IsReadOnly = False
				schemaTable.Columns.Add(colvarCargo)

				Dim colvarTelefone As New TableSchema.TableColumn(schemaTable)
				colvarTelefone.ColumnName = "Telefone"
				colvarTelefone.DataType = DbType.AnsiString
				colvarTelefone.MaxLength = 50
				colvarTelefone.AutoIncrement = False
				colvarTelefone.IsNullable = True
				colvarTelefone.IsPrimaryKey = False
				colvarTelefone.IsForeignKey = False
				colvarTelefone.IsReadOnly = False
				schemaTable.Columns.Add(colvarTelefone)

				Dim colvarEMail As New TableSchema.TableColumn(schemaTable)
				colvarEMail.ColumnName = "EMail"
				colvarEMail.DataType = DbType.AnsiString
				colvarEMail.MaxLength = 255
				colvarEMail.AutoIncrement = False
				colvarEMail.IsNullable = True
				colvarEMail.IsPrimaryKey = False
				colvarEMail.IsForeignKey = False
				colvarEMail.IsReadOnly = False
				schemaTable.Columns.Add(colvarEMail)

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

				' Stored before registration so later Schema calls return it, then registered with
				' the provider under the table name so queries by that name can find it.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_MonitorEmpresa",schemaTable)
			End If
		End Sub

		#End Region

		#Region "Query Accessor"
		''' <summary>
		''' Returns a query over this table, building the schema first if needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region

		#Region ".ctors"
		''' <summary>
		''' A new record with the class's default column values, marked new so its first Save
		''' inserts it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' When useDatabaseDefaults is True the database's column defaults are applied; when False
		''' no defaults are set at all, unlike the parameterless constructor.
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
		''' Sets defaults and then loads the row whose primary key equals keyID over them.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Sets defaults and then loads a row matched by columnName and columnValue over them.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		#End Region

		#Region "Props"
		''' <summary>
		''' Key column, read as a plain Integer through the name held in Columns.
		''' </summary>
		<XmlAttribute("Pk_MonitorEmpresa")> _
		Public Property Pk_MonitorEmpresa() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_MonitorEmpresa)
			End Get
			Set
				SetColumnValue(Columns.Pk_MonitorEmpresa, value)
			End Set
		End Property

		<XmlAttribute("Fk_Empresa")> _
		Public Property Fk_Empresa() As Integer
			Get
				' A null FK_Empresa reads as 0, so 0 and null look the same here;
				' Fk_EmpresaHasValue tells them apart.
				Dim u As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa)
				Return If(u.HasValue, u.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Empresa, value)
			End Set
		End Property

		''' <summary>
		''' Setting False writes null; setting True writes 0 only when the column is null and leaves
		''' a stored value alone, so 7 stays 7.
		''' </summary>
		<XmlIgnore> _
		Public Property Fk_EmpresaHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Integer?)(Columns.Fk_Empresa).HasValue, True, False)
			End Get
			Set(ByVal hasValue As Boolean)
				Dim u As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa)
				If( Not hasValue ) Then
					SetColumnValue(Columns.Fk_Empresa, DirectCast(Nothing, System.Object))
				ElseIf hasValue And (Not u.HasValue) Then
					SetColumnValue(Columns.Fk_Empresa, 0)
				End If
			End Set
		End Property

		''' <summary>
		''' Text columns return whatever the column holds, null included, with no default
		''' substituted.
		''' </summary>
		<XmlAttribute("Nome")> _
		Public Property Nome() As String
			Get
				Return GetColumnValue(Of String)(Columns.Nome)
			End Get
			Set
				SetColumnValue(Columns.Nome, value)
			End Set
		End Property

		<XmlAttribute("NomeReduzido")> _
		Public Property NomeReduzido() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeReduzido)
			End Get
			Set
				SetColumnValue(Columns.NomeReduzido, value)
			End Set
		End Property

		<XmlAttribute("Cargo")> _
		Public Property Cargo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Cargo)
			End Get
			Set
				SetColumnValue(Columns.Cargo, value)
			End Set
		End Property

		<XmlAttribute("Telefone")> _
		Public Property Telefone() As String
			Get
				Return GetColumnValue(Of String)(Columns.Telefone)
			End Get
			Set
				SetColumnValue(Columns.Telefone, value)
			End Set
		End Property

		<XmlAttribute("EMail")> _
		Public Property EMail() As String
			Get
				Return GetColumnValue(Of String)(Columns.EMail)
			End Get
			Set
				SetColumnValue(Columns.EMail, value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				Dim u As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				' A null CreatedOn reads as 1 January 1900; CreatedOnHasValue tells that apart
				' from a stored date.
				Return If(u.HasValue, u.Value, CDate(New DateTime(1900, 1, 1)))
			End Get
			Set
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property

		''' <summary>
		''' Setting False writes null; setting True fills only a null column with 1 January 1900 and
		''' keeps any stored date.
		''' </summary>
		<XmlIgnore> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue, True, False)
			End Get
			Set(ByVal hasValue As Boolean)
				Dim u As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If( Not hasValue ) Then
					SetColumnValue(Columns.CreatedOn, DirectCast(Nothing, System.Object))
				ElseIf hasValue And (Not u.HasValue) Then
					SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime))
				End If
			End Set
		End Property

		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get
				Dim u As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				' A null ModifiedOn reads as 1 January 1900; ModifiedOnHasValue tells that apart
				' from a stored date.
				Return If(u.HasValue, u.Value, CDate(New DateTime(1900, 1, 1)))
			End Get
			Set
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property

		''' <summary>
		''' Setting False writes null; setting True fills only a null column with 1 January 1900 and
		''' keeps any stored date.
		''' </summary>
		<XmlIgnore> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue, True, False)
			End Get
			Set(ByVal hasValue As Boolean)
				Dim u As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If( Not hasValue ) Then
					SetColumnValue(Columns.ModifiedOn, DirectCast(Nothing, System.Object))
				ElseIf hasValue And (Not u.HasValue) Then
					SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
				End If
			End Set
		End Property

		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property

		#End Region


		#Region "Methods"

			''' <summary>
			''' Creates and saves a new row from the arguments; since every argument is a plain
			''' value, FK_Empresa and both dates are always written non-null through this method.
			''' </summary>
			Public Shared Sub Insert(ByVal varFk_Empresa As Integer,ByVal varNome As String,ByVal varNomeReduzido As String,ByVal varCargo As String,ByVal varTelefone As String,ByVal varEMail As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String)
			Dim item As New MonitorEmpresa()

				item.Fk_Empresa = varFk_Empresa

				item.Nome = varNome

				item.NomeReduzido = varNomeReduzido

				item.Cargo = varCargo

				item.Telefone = varTelefone

				item.EMail = varEMail

				item.CreatedOn = varCreatedOn

				item.CreatedBy = varCreatedBy

				item.ModifiedOn = varModifiedOn

				item.ModifiedBy = varModifiedBy

			' Save gets the request user's name when running inside a web request, otherwise the
			' current thread principal's name.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub

		''' <summary>
		''' Overwrites every column of the row with key varPk_MonitorEmpresa without loading it
		''' first, so each argument must carry the full intended value.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_MonitorEmpresa As Integer,ByVal varFk_Empresa As Integer,ByVal varNome As String,ByVal varNomeReduzido As String,ByVal varCargo As String,ByVal varTelefone As String,ByVal varEMail As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String)
			Dim item As New MonitorEmpresa()

				item.Pk_MonitorEmpresa = varPk_MonitorEmpresa

				item.Fk_Empresa = varFk_Empresa

				item.Nome = varNome

				item.NomeReduzido = varNomeReduzido

				item.Cargo = varCargo

				item.Telefone = varTelefone

				item.EMail = varEMail

				item.CreatedOn = varCreatedOn

				item.CreatedBy = varCreatedBy

				item.ModifiedOn = varModifiedOn

				item.ModifiedBy = varModifiedBy

			' Marking the record as not new makes Save treat it as the existing row keyed by
			' Pk_MonitorEmpresa instead of inserting it.
			item.IsNew = False

			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		#End Region


		#Region "Typed Columns"

		''' <summary>
		''' Returns a schema column by position, which is right only while GetTableSchema adds
		''' columns in this order.
		''' </summary>
		Public Shared ReadOnly Property Pk_MonitorEmpresaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EmpresaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property NomeReduzidoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property CargoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property EMailColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property

		#End Region

		#Region "Columns Struct"
		''' <summary>
		''' Column names used by each property getter and setter; each must match a ColumnName set
		''' in GetTableSchema exactly.
		''' </summary>
		Public Structure Columns
			Dim x As Integer
			Public Shared Pk_MonitorEmpresa As String = "PK_MonitorEmpresa"
			Public Shared Fk_Empresa As String = "FK_Empresa"
			Public Shared Nome As String = "Nome"
			Public Shared NomeReduzido As String = "NomeReduzido"
			Public Shared Cargo As String = "Cargo"
			Public Shared Telefone As String = "Telefone"
			Public Shared EMail As String = "EMail"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure

		#End Region

	End Class
End Namespace
