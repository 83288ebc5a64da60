' Maps the H_HorarioProfessores table to an active-record object, where each instance holds one
' row's column values and the typed properties read and write them through GetColumnValue and
' SetColumnValue using the name strings in Columns. Every constructor first calls SetSQLProps,
' which builds the table schema once per type, stores it in BaseSchema and registers it with the
' "SubSonicProvider" provider so CreateQuery can find it. Only after that does a constructor apply
' defaults or load a row. The shared Insert and Update methods fill a throwaway instance from
' loose arguments and save it under the current user's name. The typed column accessors pick
' columns by position, so they depend on the order in which GetTableSchema adds columns.
Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' ActiveRecord class which wraps the H_HorarioProfessores table.
	''' </summary>
	<Serializable> _
	Public Class HorarioProfessore
		Inherits ActiveRecord(Of HorarioProfessore)
		
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Builds a new, unsaved row with the code-level defaults from SetDefaults. The schema is
		''' set up first because defaults and later column access are resolved against it, and
		''' MarkNew makes the next Save insert rather than update.
		''' </summary>
		Public Sub New()
			SetSQLProps
			InitSetDefaults
			MarkNew
		End Sub
		
		''' <summary>
		''' With True, defaults come from the database schema through ForceDefaults. With False, no
		''' defaults are applied at all, unlike the parameterless constructor. Either way the row is
		''' marked new, so Save inserts it.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps
			If useDatabaseDefaults Then
				ForceDefaults
			End If
			MarkNew
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults
		End Sub
		
		''' <summary>
		''' Loads an existing row by its primary key value. Defaults are set first and then replaced
		''' by whatever LoadByKey reads.
		''' </summary>
		Public Sub New(keyID As Object)
			SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Works like the key constructor but matches on any column name and value, for example
		''' "FK_Professor" and 5.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps
			InitSetDefaults
			LoadByParam(columnName,columnValue)
		End Sub
		
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		
		#Region "Schema and Query Accessor"
		
		''' <summary>
		''' Builds the schema on first use if no constructor has run yet, so shared members such as
		''' CreateQuery and the typed column accessors work without an instance.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps
				End If
				Return BaseSchema
			End Get
		End Property
		
		Private Shared Sub GetTableSchema()
			' This guard makes the build happen once per type; later calls leave BaseSchema as it
			' is.
			If Not IsSchemaInitialized Then
				Dim schemaTable As New TableSchema.Table("H_HorarioProfessores", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns
				
				Dim colvarPkHorarioProfessores As New TableSchema.TableColumn(schemaTable)
				colvarPkHorarioProfessores.ColumnName = "PK_HorarioProfessores"
				colvarPkHorarioProfessores.DataType = DbType.Int32
				colvarPkHorarioProfessores.MaxLength = 0
				' The key is auto-increment, so Insert never sets it and the database assigns the
				' value on save.
				colvarPkHorarioProfessores.AutoIncrement = true
				colvarPkHorarioProfessores.IsNullable = false
				colvarPkHorarioProfessores.IsPrimaryKey = true
				colvarPkHorarioProfessores.IsForeignKey = false
				colvarPkHorarioProfessores.IsReadOnly = false
				schemaTable.Columns.Add(colvarPkHorarioProfessores)
				
				Dim colvarFkHorarioDatas As New TableSchema.TableColumn(schemaTable)
				colvarFkHorarioDatas.ColumnName = "FK_HorarioDatas"
				colvarFkHorarioDatas.DataType = DbType.Int32
				colvarFkHorarioDatas.MaxLength = 0
				colvarFkHorarioDatas.AutoIncrement = false
				colvarFkHorarioDatas.IsNullable = false
				colvarFkHorarioDatas.IsPrimaryKey = false
				' FK_HorarioDatas and FK_Professor are declared with IsForeignKey false and
				' IsNullable false, so every saved row carries a value in both.
				colvarFkHorarioDatas.IsForeignKey = false
				colvarFkHorarioDatas.IsReadOnly = false
				schemaTable.Columns.Add(colvarFkHorarioDatas)
				
				Dim colvarFkProfessor As New TableSchema.TableColumn(schemaTable)
				colvarFkProfessor.ColumnName = "FK_Professor"
				colvarFkProfessor.DataType = DbType.Int32
				colvarFkProfessor.MaxLength = 0
				colvarFkProfessor.AutoIncrement = false
				colvarFkProfessor.IsNullable = false
				colvarFkProfessor.IsPrimaryKey = false
				colvarFkProfessor.IsForeignKey = false
				colvarFkProfessor.IsReadOnly = false
				schemaTable.Columns.Add(colvarFkProfessor)
				
				Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				schemaTable.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
				colvarCreatedBy.ColumnName = "CreatedBy"
				' The three audit-name columns are non-Unicode strings of at most 250 characters.
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 250
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
				schemaTable.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
				schemaTable.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				schemaTable.Columns.Add(colvarModifiedBy)
				
				Dim colvarDeletedOn As New TableSchema.TableColumn(schemaTable)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = false
				colvarDeletedOn.IsNullable = true
				colvarDeletedOn.IsPrimaryKey = false
				colvarDeletedOn.IsForeignKey = false
				colvarDeletedOn.IsReadOnly = false
				schemaTable.Columns.Add(colvarDeletedOn)
				
				Dim colvarDeletedBy As New TableSchema.TableColumn(schemaTable)
				colvarDeletedBy.ColumnName = "DeletedBy"
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = false
				colvarDeletedBy.IsNullable = true
				colvarDeletedBy.IsPrimaryKey = false
				colvarDeletedBy.IsForeignKey = false
				colvarDeletedBy.IsReadOnly = false
				schemaTable.Columns.Add(colvarDeletedBy)
				
				' The order of the Add calls above fixes indexes 0 to 8, which the typed column
				' properties rely on.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("H_HorarioProfessores",schemaTable)
			End If
		End Sub
		
		''' <summary>
		''' Returns a query bound to this table's schema, building that schema first if needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_HorarioProfessores")> _
		Public Property Pk_HorarioProfessores As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_HorarioProfessores)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Pk_HorarioProfessores, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_HorarioDatas")> _
		Public Property Fk_HorarioDatas As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Fk_HorarioDatas)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_HorarioDatas, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_Professor")> _
		Public Property Fk_Professor As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Fk_Professor)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Professor, value)
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				' A NULL column reads as 1900-01-01 because the property type is not nullable. Use
				' CreatedOnHasValue to tell a NULL apart from a stored 1900-01-01.
				Dim result As DateTime
				Dim resultVar As DateTime?
				resultVar = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If (resultVar.HasValue = False) Then
					result = New DateTime(1900, 1, 1)
				Else
					result = resultVar.Value
				End If
				Return result
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Reports whether the CreatedOn column is non-null and is left out of XML serialization.
		''' Setting it to False stores NULL. Setting it to True on a NULL column stores the
		''' 1900-01-01 placeholder, and True on a column that already has a date leaves it
		''' unchanged.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
				If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
					Return True
				Else
					 Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim variable As DateTime?
				variable = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If (value = False) Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And variable.HasValue = False Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				' Uses the same NULL-to-1900-01-01 mapping as CreatedOn.
				Dim result As DateTime
				Dim resultVar As DateTime?
				resultVar = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If (resultVar.HasValue = False) Then
					result = New DateTime(1900, 1, 1)
				Else
					result = resultVar.Value
				End If
				Return result
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Follows the same rules as CreatedOnHasValue, applied to ModifiedOn.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
				If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
					Return True
				Else
					 Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim variable As DateTime?
				variable = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If (value = False) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And variable.HasValue = False Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
		<XmlAttribute("DeletedOn")> _
		Public Property DeletedOn As DateTime
			Get
				' Uses the same NULL-to-1900-01-01 mapping as CreatedOn.
				Dim result As DateTime
				Dim resultVar As DateTime?
				resultVar = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
				If (resultVar.HasValue = False) Then
					result = New DateTime(1900, 1, 1)
				Else
					result = resultVar.Value
				End If
				Return result
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Follows the same rules as CreatedOnHasValue, applied to DeletedOn.
		''' </summary>
		<XmlIgnore()> _
		Public Property DeletedOnHasValue As Boolean
			Get
				If GetColumnValue(Of DateTime?)(Columns.DeletedOn).HasValue Then
					Return True
				Else
					 Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim variable As DateTime?
				variable = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
				If (value = False) Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				ElseIf value And variable.HasValue = False Then
					SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		<XmlAttribute("DeletedBy")> _
		Public Property DeletedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property
		
		
		#End Region
		
		
		#Region "Methods"
		
		''' <summary>
		''' Creates and saves a new row. The key is left unset so the database assigns it. The three
		''' date columns always get the DateTime that is passed in, so this method cannot store NULL
		''' in them.
		''' </summary>
		Public Shared Sub Insert(varFk_HorarioDatas As Integer,varFk_Professor As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			Dim item As HorarioProfessore = New HorarioProfessore()
			
			item.Fk_HorarioDatas = varFk_HorarioDatas
			
			item.Fk_Professor = varFk_Professor
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DeletedOn = varDeletedOn
			
			item.DeletedBy = varDeletedBy
			
			' Under ASP.NET the name passed to Save is the request user's. Outside a web request
			' it comes from Thread.CurrentPrincipal.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Writes every column of the row whose key is varPk_HorarioProfessores without reading
		''' that row first. A caller who wants to change one field must still pass the current
		''' values of all the others, or they are overwritten.
		''' </summary>
		Public Shared Sub Update(varPk_HorarioProfessores As Integer,varFk_HorarioDatas As Integer,varFk_Professor As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			Dim item As HorarioProfessore = New HorarioProfessore()
			
			item.Pk_HorarioProfessores = varPk_HorarioProfessores
			
			item.Fk_HorarioDatas = varFk_HorarioDatas
			
			item.Fk_Professor = varFk_Professor
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DeletedOn = varDeletedOn
			
			item.DeletedBy = varDeletedBy
			
			' Marking the item as not new makes Save issue an update on the given key instead of
			' inserting a new row.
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
		''' Index 0 follows the Add order in GetTableSchema. Reordering those calls would make each
		''' of these accessors return a different column.
		''' </summary>
		Public Shared ReadOnly Property Pk_HorarioProfessoresColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_HorarioDatasColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		#End Region
		
		
		#Region "Columns Struct"
		''' <summary>
		''' Holds the column name constants used by the property accessors. Each string must match
		''' the ColumnName given in GetTableSchema.
		''' </summary>
		Public Structure Columns
			
			Dim x As Integer
			
			Public Shared Pk_HorarioProfessores As String = "PK_HorarioProfessores"
			
			Public Shared Fk_HorarioDatas As String = "FK_HorarioDatas"
			
			Public Shared Fk_Professor As String = "FK_Professor"
			
			Public Shared CreatedOn As String = "CreatedOn"
			
			Public Shared CreatedBy As String = "CreatedBy"
			
			Public Shared ModifiedOn As String = "ModifiedOn"
			
			Public Shared ModifiedBy As String = "ModifiedBy"
			
			Public Shared DeletedOn As String = "DeletedOn"
			
			Public Shared DeletedBy As String = "DeletedBy"
			
		End Structure
		
		#End Region
		
	End Class
End Namespace
