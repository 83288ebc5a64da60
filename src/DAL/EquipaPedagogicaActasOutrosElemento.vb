' Maps one row of the dbo table M_EquipaPedagogicaActasOutrosElementos onto a SubSonic active
' record. Each constructor first calls SetSQLProps, which builds the table schema once and
' registers it with the "SubSonicProvider" provider. After that, properties read and write column
' values by the names held in the Columns structure, and the shared column accessors pick columns
' from the schema by position. The shared Insert and Update helpers fill a fresh instance and save
' it under the current web user's name, or under the thread principal's name outside a web
' request. Nullable integer and date columns return a fallback value when empty and have a
' HasValue companion that can clear or seed them.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization

Namespace DAL
	 <Serializable()> _
	Public Class EquipaPedagogicaActasOutrosElemento
		Inherits ActiveRecord(Of EquipaPedagogicaActasOutrosElemento)
#Region " Default Settings "
		''' <summary>
		''' Creates an unsaved record with the class defaults applied, so a later Save inserts a new
		''' row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' Unlike the parameterless constructor, this one skips SetDefaults. When
		''' useDatabaseDefaults is True it calls ForceDefaults instead, and when it is False no
		''' defaults are applied at all; the record is still marked new.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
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
		''' Loads the row whose primary key equals keyID. Defaults are applied before the load runs.
		''' </summary>
		Public Sub New(keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads the row matched by one column, for example LoadByParam(Columns.EMail, value);
		''' columnName must be one of the names registered in GetTableSchema.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Shared so that the Schema property can call it without an instance. GetTableSchema
		''' checks IsSchemaInitialized, so the repeated call from every constructor only builds the
		''' schema the first time.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

#End Region

#Region " Schema and Query Accessor  "
	''' <summary>
	''' Builds the schema lazily on first access, so CreateQuery and the column accessors work
	''' before any instance has been constructed.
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
		''' The order in which columns are added fixes their index in schema.Columns: the primary
		''' key is 0, FK_EquipaPedagogicaActas is 1, and so on down to EMail at 9. The positional
		''' accessors at the end of the class rely on these indexes, so inserting or reordering a
		''' column here shifts every one of them.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As New TableSchema.Table("M_EquipaPedagogicaActasOutrosElementos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns

				Dim colvarPkEquipaPedagogicaActasOutrosElementos As New TableSchema.TableColumn(schema)
				colvarPkEquipaPedagogicaActasOutrosElementos.ColumnName = "PK_EquipaPedagogicaActasOutrosElementos"
				colvarPkEquipaPedagogicaActasOutrosElementos.DataType = DbType.Int32
				colvarPkEquipaPedagogicaActasOutrosElementos.MaxLength = 0
				' Auto-increment primary key whose value is assigned by the database, which is why
				' Insert never sets it.
				colvarPkEquipaPedagogicaActasOutrosElementos.AutoIncrement = True
				colvarPkEquipaPedagogicaActasOutrosElementos.IsNullable = False
				colvarPkEquipaPedagogicaActasOutrosElementos.IsPrimaryKey = True
				colvarPkEquipaPedagogicaActasOutrosElementos.IsForeignKey = False
				colvarPkEquipaPedagogicaActasOutrosElementos.IsReadOnly = False
				schema.Columns.Add(colvarPkEquipaPedagogicaActasOutrosElementos)

				Dim colvarFkEquipaPedagogicaActas As New TableSchema.TableColumn(schema)
				colvarFkEquipaPedagogicaActas.ColumnName = "FK_EquipaPedagogicaActas"
				colvarFkEquipaPedagogicaActas.DataType = DbType.Int32
				colvarFkEquipaPedagogicaActas.MaxLength = 0
				colvarFkEquipaPedagogicaActas.AutoIncrement = False
				colvarFkEquipaPedagogicaActas.IsNullable = True
				colvarFkEquipaPedagogicaActas.IsPrimaryKey = False
				colvarFkEquipaPedagogicaActas.IsForeignKey = False
				colvarFkEquipaPedagogicaActas.IsReadOnly = False
				schema.Columns.Add(colvarFkEquipaPedagogicaActas)

				Dim colvarDisciplina As New TableSchema.TableColumn(schema)
				colvarDisciplina.ColumnName = "Disciplina"
				colvarDisciplina.DataType = DbType.AnsiString
				' AnsiString with MaxLength 255 describes a non-Unicode text column of up to 255
				' characters; Professor and EMail use the same limit.
				colvarDisciplina.MaxLength = 255
				colvarDisciplina.AutoIncrement = False
				colvarDisciplina.IsNullable = True
				colvarDisciplina.IsPrimaryKey = False
				colvarDisciplina.IsForeignKey = False
				colvarDisciplina.IsReadOnly = False
				schema.Columns.Add(colvarDisciplina)

				Dim colvarProfessor As New TableSchema.TableColumn(schema)
				colvarProfessor.ColumnName = "Professor"
				colvarProfessor.DataType = DbType.AnsiString
				colvarProfessor.MaxLength = 255
				colvarProfessor.AutoIncrement = False
				colvarProfessor.IsNullable = True
				colvarProfessor.IsPrimaryKey = False
				colvarProfessor.IsForeignKey = False
				colvarProfessor.IsReadOnly = False
				schema.Columns.Add(colvarProfessor)

				Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				schema.Columns.Add(colvarCreatedOn)

				Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' The user-name audit columns allow only 50 characters, which is less than the
				' other text columns.
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				schema.Columns.Add(colvarCreatedBy)

				Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				schema.Columns.Add(colvarModifiedOn)

				Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schema.Columns.Add(colvarModifiedBy)

				Dim colvarFkUtilizador As New TableSchema.TableColumn(schema)
				colvarFkUtilizador.ColumnName = "FK_Utilizador"
				colvarFkUtilizador.DataType = DbType.Int32
				colvarFkUtilizador.MaxLength = 0
				colvarFkUtilizador.AutoIncrement = False
				colvarFkUtilizador.IsNullable = True
				colvarFkUtilizador.IsPrimaryKey = False
				colvarFkUtilizador.IsForeignKey = False
				colvarFkUtilizador.IsReadOnly = False
				schema.Columns.Add(colvarFkUtilizador)

				Dim colvarEMail As New TableSchema.TableColumn(schema)
				colvarEMail.ColumnName = "EMail"
				colvarEMail.DataType = DbType.AnsiString
				colvarEMail.MaxLength = 255
				colvarEMail.AutoIncrement = False
				colvarEMail.IsNullable = True
				colvarEMail.IsPrimaryKey = False
				colvarEMail.IsForeignKey = False
				colvarEMail.IsReadOnly = False
				schema.Columns.Add(colvarEMail)

				' Stored in BaseSchema before being registered with the provider, so the Schema
				' property returns this instance and queries can resolve the table name through
				' the provider.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaActasOutrosElementos",schema)
			End If
		End Sub
#End Region

#Region " Query Accessor "
		''' <summary>
		''' Starts a query against this table's schema, to which callers add conditions using the
		''' names in Columns.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region

#Region " Columns Struct "
		''' <summary>
		''' Column-name strings used by every property and usable with LoadByParam. Each value must
		''' match a ColumnName set in GetTableSchema exactly.
		''' </summary>
		Public Structure Columns
			Dim x As Integer
			Public Shared Pk_EquipaPedagogicaActasOutrosElementos As String = "PK_EquipaPedagogicaActasOutrosElementos"
			Public Shared Fk_EquipaPedagogicaActas As String = "FK_EquipaPedagogicaActas"
			Public Shared Disciplina As String = "Disciplina"
			Public Shared Professor As String = "Professor"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared Fk_Utilizador As String = "FK_Utilizador"
			Public Shared EMail As String = "EMail"

		End Structure
#End Region

#Region " Properties "
		<XmlAttribute("Pk_EquipaPedagogicaActasOutrosElementos")> _
		Public Property Pk_EquipaPedagogicaActasOutrosElementos() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaActasOutrosElementos)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Pk_EquipaPedagogicaActasOutrosElementos, value)
			End Set
		End Property

		<XmlAttribute("Fk_EquipaPedagogicaActas")> _
		Public Property Fk_EquipaPedagogicaActas() As Integer
			Get
				' A null FK_EquipaPedagogicaActas reads as 0, so a stored 0 and a null look the
				' same here; use Fk_EquipaPedagogicaActasHasValue to tell them apart.
				Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_EquipaPedagogicaActas, value)
			End Set
		End Property
  
		''' <summary>
		''' The getter is True when the column is non-null. Setting it to False stores null. Setting
		''' it to True on a null column stores 0, because CType(Nothing, Integer) is 0. Setting it
		''' to True when a value is already present leaves that value unchanged, so 12 stays 12.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_EquipaPedagogicaActasHasValue() As Boolean
			Get
			Return Not If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas) Is Nothing, True, False)
			End Get
			Set(value As Boolean)
		    Dim val as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas)
		    If Not value Then 
			    SetColumnValue(Columns.Fk_EquipaPedagogicaActas, Nothing)
		    ElseIf value And Not val.HasValue Then
			    SetColumnValue(Columns.Fk_EquipaPedagogicaActas, CType(Nothing, Integer))
		    End If
			End Set
		End Property
 

		<XmlAttribute("Disciplina")> _
		Public Property Disciplina() As String
			Get
				Return GetColumnValue(Of String)(Columns.Disciplina)
			End Get
			Set(value As String)
				SetColumnValue(Columns.Disciplina, value)
			End Set
		End Property

		<XmlAttribute("Professor")> _
		Public Property Professor() As String
			Get
				Return GetColumnValue(Of String)(Columns.Professor)
			End Get
			Set(value As String)
				SetColumnValue(Columns.Professor, value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				' A null CreatedOn returns the fixed fallback date built here instead of failing,
				' so callers should check CreatedOnHasValue before trusting the result.
				Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn), New DateTime(1900, 1, 1)) 
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
  
		''' <summary>
		''' Same pattern as Fk_EquipaPedagogicaActasHasValue. Setting it to True on a null column
		''' seeds the same fallback date that the CreatedOn getter returns, so reads before and
		''' after seeding match.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
			Return Not If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing, True, False)
			End Get
			Set(value As Boolean)
		    Dim val as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
		    If Not value Then 
			    SetColumnValue(Columns.CreatedOn, Nothing)
		    ElseIf value And Not val.HasValue Then
			    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
		    End If
			End Set
		End Property
 

		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get
				' Same null-to-fallback-date rule as CreatedOn, paired with ModifiedOnHasValue.
				Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn), New DateTime(1900, 1, 1)) 
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
  
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
			Return Not If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing, True, False)
			End Get
			Set(value As Boolean)
		    Dim val as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
		    If Not value Then 
			    SetColumnValue(Columns.ModifiedOn, Nothing)
		    ElseIf value And Not val.HasValue Then
			    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

		<XmlAttribute("Fk_Utilizador")> _
		Public Property Fk_Utilizador() As Integer
			Get
				' A null FK_Utilizador reads as 0; Fk_UtilizadorHasValue below distinguishes a
				' null from a stored 0.
				Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Utilizador), 0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Utilizador, value)
			End Set
		End Property
  
		<XmlIgnore()> _
		Public Property Fk_UtilizadorHasValue() As Boolean
			Get
			Return Not If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Utilizador) Is Nothing, True, False)
			End Get
			Set(value As Boolean)
		    Dim val as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Utilizador)
		    If Not value Then 
			    SetColumnValue(Columns.Fk_Utilizador, Nothing)
		    ElseIf value And Not val.HasValue Then
			    SetColumnValue(Columns.Fk_Utilizador, CType(Nothing, Integer))
		    End If
			End Set
		End Property
 

		<XmlAttribute("EMail")> _
		Public Property EMail() As String
			Get
				Return GetColumnValue(Of String)(Columns.EMail)
			End Get
			Set(value As String)
				SetColumnValue(Columns.EMail, value)
			End Set
		End Property

#End Region

#Region " Helpers "
		''' <summary>
		''' Uses the parameterless constructor, so the record is marked new and Save inserts it; the
		''' auto-increment key is not an argument. Every column is assigned from an argument, so
		''' nullable columns receive a value rather than null. For example, passing 0 for
		''' varFk_Utilizador stores 0, not null.
		''' </summary>
		Public Shared Sub Insert(varFk_EquipaPedagogicaActas As Integer,varDisciplina As String,varProfessor As String,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFk_Utilizador As Integer,varEMail As String)
			Dim item As New EquipaPedagogicaActasOutrosElemento()

			item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas

			item.Disciplina = varDisciplina

			item.Professor = varProfessor

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.Fk_Utilizador = varFk_Utilizador

			item.EMail = varEMail

		    ' HttpContext.Current is Nothing outside an ASP.NET request, such as on a background
		    ' thread, so the user name passed to Save comes from the thread principal instead.
		    If System.Web.HttpContext.Current IsNot Nothing Then
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Builds the record in memory without loading the existing row, so every column is
		''' overwritten from the arguments. A column that should keep its value must be passed its
		''' current value, including the Created audit fields.
		''' </summary>
		Public Shared Sub Update(varPk_EquipaPedagogicaActasOutrosElementos As Integer,varFk_EquipaPedagogicaActas As Integer,varDisciplina As String,varProfessor As String,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFk_Utilizador As Integer,varEMail As String)
			Dim item As New EquipaPedagogicaActasOutrosElemento()

			item.Pk_EquipaPedagogicaActasOutrosElementos = varPk_EquipaPedagogicaActasOutrosElementos

			item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas

			item.Disciplina = varDisciplina

			item.Professor = varProfessor

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.Fk_Utilizador = varFk_Utilizador

			item.EMail = varEMail

			' Clearing IsNew makes Save issue an update keyed by
			' varPk_EquipaPedagogicaActasOutrosElementos instead of an insert.
			item.IsNew = False
		    If System.Web.HttpContext.Current IsNot Nothing Then
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
#End Region


#Region " Embedded Structs "
		''' <summary>
		''' Returns the column at position 0 in the order built by GetTableSchema; each accessor
		''' below uses the next index, ending with EMail at 9.
		''' </summary>
		Public Shared ReadOnly Property Pk_EquipaPedagogicaActasOutrosElementosColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EquipaPedagogicaActasColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property DisciplinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property ProfessorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property

		Public Shared ReadOnly Property EMailColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property

#End Region
	End Class
End Namespace
