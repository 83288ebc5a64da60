' Maps one row of the M_EquipaPedagSinteseIntercalar table in the dbo schema to an object with
' typed properties, using SubSonic's ActiveRecord base for loading and saving. The table layout is
' built once into a shared schema on first use and registered with the SubSonicProvider data
' service. Every constructor and the Schema property pass through that step before any column is
' read or written. Each property reads and writes its value by column name, using the names in the
' Columns structure, while the shared column accessors pick columns by position in the order they
' were added. Shared Insert and Update build a fresh instance, copy every argument in, and save it
' under the current user's name.
Imports System
Imports System.Data
Imports System.Xml
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the M_EquipaPedagSinteseIntercalar table.
	''' </summary>
	<Serializable()> _
	Public Class EquipaPedagSinteseIntercalar
		Inherits ActiveRecord(Of EquipaPedagSinteseIntercalar)
		#Region ".ctors and Default Settings"

		''' <summary>
		''' Creates an unsaved record. The schema must exist before SetDefaults can apply column
		''' defaults, and MarkNew makes the next Save an insert.
		''' </summary>
		Public Sub New()
			  SetSQLProps()
			  InitSetDefaults()
			  MarkNew()
		End Sub

		''' <summary>
		''' With useDatabaseDefaults False, neither ForceDefaults nor SetDefaults runs, so the
		''' columns start unset; with True, database defaults are used instead of the in-code ones.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			  SetSQLProps()
			  If useDatabaseDefaults
			  ForceDefaults()
			  End If
				  MarkNew()
		End Sub

		''' <summary>
		''' A single wrapper so every constructor that wants in-code defaults runs the same step
		''' after SetSQLProps.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' Loads the row whose primary key matches keyID, after the schema and defaults are in
		''' place.
		''' </summary>
		Public Sub New(keyID As Object)
			  SetSQLProps()
			  InitSetDefaults()
			   LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads by any column; columnName should be one of the Columns names, such as "FK_Aluno",
		''' with columnValue of the matching type.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Shared, so the schema can be built before any instance exists; repeated calls do no
		''' extra work because GetTableSchema returns at once after the first build.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		#End Region

		#Region "Schema Accessor"
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' Builds the schema lazily when a shared member such as CreateQuery or a column
				' accessor is used before any instance was constructed.
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property

		Private Shared Sub GetTableSchema()
			' This guard means the column list is built and registered with the provider only
			' once; later constructions reuse BaseSchema.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_EquipaPedagSinteseIntercalar", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"

				' The primary key is an identity column, so on insert the database supplies its
				' value rather than the caller.
				Dim colvarPkEquipaPedagSinteseIntercalar As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPkEquipaPedagSinteseIntercalar.ColumnName = "PK_EquipaPedagSinteseIntercalar"
				colvarPkEquipaPedagSinteseIntercalar.DataType = DbType.Int32
				colvarPkEquipaPedagSinteseIntercalar.MaxLength = 0
				colvarPkEquipaPedagSinteseIntercalar.AutoIncrement = True
				colvarPkEquipaPedagSinteseIntercalar.IsNullable = False
				colvarPkEquipaPedagSinteseIntercalar.IsPrimaryKey = True
				colvarPkEquipaPedagSinteseIntercalar.IsForeignKey = False
				colvarPkEquipaPedagSinteseIntercalar.IsReadOnly = False

				' The add order matters: the position at which each column is added is the index
				' used by the shared accessors such as Fk_MatriculaColumn, so inserting or
				' reordering columns here shifts all of them.
				schema.Columns.Add(colvarPkEquipaPedagSinteseIntercalar)

				' This one is a string of up to 100 characters, unlike the integer FK_ columns,
				' and none of the FK_ columns is flagged as a foreign key in this schema.
				Dim colvarFkSinteseIntercalarMomento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkSinteseIntercalarMomento.ColumnName = "FK_SinteseIntercalarMomento"
				colvarFkSinteseIntercalarMomento.DataType = DbType.AnsiString
				colvarFkSinteseIntercalarMomento.MaxLength = 100
				colvarFkSinteseIntercalarMomento.AutoIncrement = False
				colvarFkSinteseIntercalarMomento.IsNullable = True
				colvarFkSinteseIntercalarMomento.IsPrimaryKey = False
				colvarFkSinteseIntercalarMomento.IsForeignKey = False
				colvarFkSinteseIntercalarMomento.IsReadOnly = False

				schema.Columns.Add(colvarFkSinteseIntercalarMomento)

				' Nullable in the table, but the Fk_Matricula property reads a null as 0, so the
				' HasValue property is the only way to tell them apart.
				Dim colvarFkMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkMatricula.ColumnName = "FK_Matricula"
				colvarFkMatricula.DataType = DbType.Int32
				colvarFkMatricula.MaxLength = 0
				colvarFkMatricula.AutoIncrement = False
				colvarFkMatricula.IsNullable = True
				colvarFkMatricula.IsPrimaryKey = False
				colvarFkMatricula.IsForeignKey = False
				colvarFkMatricula.IsReadOnly = False

				schema.Columns.Add(colvarFkMatricula)

				Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkTurma.ColumnName = "FK_Turma"
				colvarFkTurma.DataType = DbType.Int32
				colvarFkTurma.MaxLength = 0
				colvarFkTurma.AutoIncrement = False
				colvarFkTurma.IsNullable = True
				colvarFkTurma.IsPrimaryKey = False
				colvarFkTurma.IsForeignKey = False
				colvarFkTurma.IsReadOnly = False

				schema.Columns.Add(colvarFkTurma)

				Dim colvarFkAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkAluno.ColumnName = "FK_Aluno"
				colvarFkAluno.DataType = DbType.Int32
				colvarFkAluno.MaxLength = 0
				colvarFkAluno.AutoIncrement = False
				colvarFkAluno.IsNullable = True
				colvarFkAluno.IsPrimaryKey = False
				colvarFkAluno.IsForeignKey = False
				colvarFkAluno.IsReadOnly = False

				schema.Columns.Add(colvarFkAluno)

				Dim colvarObservacoes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarObservacoes.ColumnName = "Observacoes"
				colvarObservacoes.DataType = DbType.AnsiString
				' Integer.MaxValue marks the text as unbounded in length rather than limited to a
				' fixed size.
				colvarObservacoes.MaxLength = Integer.MaxValue
				colvarObservacoes.AutoIncrement = False
				colvarObservacoes.IsNullable = True
				colvarObservacoes.IsPrimaryKey = False
				colvarObservacoes.IsForeignKey = False
				colvarObservacoes.IsReadOnly = False

				schema.Columns.Add(colvarObservacoes)

				' The six audit columns from here on are all nullable; the three date properties
				' substitute the placeholder from new DateTime(1900,1,1) when the column is null.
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
				colvarCreatedBy.MaxLength = 250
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
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False

				schema.Columns.Add(colvarModifiedBy)

				Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = False
				colvarDeletedOn.IsNullable = True
				colvarDeletedOn.IsPrimaryKey = False
				colvarDeletedOn.IsForeignKey = False
				colvarDeletedOn.IsReadOnly = False

				schema.Columns.Add(colvarDeletedOn)

				Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDeletedBy.ColumnName = "DeletedBy"
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = False
				colvarDeletedBy.IsNullable = True
				colvarDeletedBy.IsPrimaryKey = False
				colvarDeletedBy.IsForeignKey = False
				colvarDeletedBy.IsReadOnly = False

				schema.Columns.Add(colvarDeletedBy)

				' Assigned only after every column has been added, so the Schema property hands
				' out the complete column list.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagSinteseIntercalar",schema)
			End If
		End Sub
		#End Region

		#Region "Query Accessor"
		''' <summary>
		''' Starts a query against this table using the lazily built schema, so no instance is
		''' needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region

		#Region "Object Property Accessors"

		<XmlAttribute("Pk_EquipaPedagSinteseIntercalar")> _
		Public Property Pk_EquipaPedagSinteseIntercalar() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagSinteseIntercalar)
			End Get
			Set(value As Integer)
				' Setting the key is how Update targets an existing row; for inserts it is left to
				' the identity column.
				SetColumnValue(Columns.Pk_EquipaPedagSinteseIntercalar, value)
			End Set
		End Property

		<XmlAttribute("Fk_SinteseIntercalarMomento")> _
		Public Property Fk_SinteseIntercalarMomento() As String
			Get
				Return GetColumnValue(Of String)(Columns.Fk_SinteseIntercalarMomento)
			End Get
			Set(value As String)
				SetColumnValue(Columns.Fk_SinteseIntercalarMomento, value)
			End Set
		End Property

		<XmlAttribute("Fk_Matricula")> _
		Public Property Fk_Matricula() As Integer
			Get
				' Read as a nullable so that a database null becomes 0 instead of failing the
				' cast; callers that must distinguish null from 0 use Fk_MatriculaHasValue.
				Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula)
				Return If(tempValue.HasValue,tempvalue.Value,0)
			End Get
			Set(value As Integer)
				' Any assignment, including 0, stores a real value, so the column stops being
				' null.
				SetColumnValue(Columns.Fk_Matricula, value)
			End Set
		End Property
		''' <summary>
		''' XmlIgnore keeps this helper out of the serialized form, which already carries the value
		''' attribute.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MatriculaHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				' Setting False writes null. Setting True writes 0 only when the column is
				' currently null, so an existing value such as 42 stays 42.
				Dim t = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula)
				If Not value Then
					SetColumnValue(Columns.Fk_Matricula, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					SetColumnValue(Columns.Fk_Matricula, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Turma")> _
		Public Property Fk_Turma() As Integer
			Get
				Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
				' Same null-to-0 mapping as Fk_Matricula; Fk_TurmaHasValue tells null and 0 apart.
				Return If(tempValue.HasValue,tempvalue.Value,0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Turma, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property Fk_TurmaHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				' Same rules as Fk_MatriculaHasValue: False clears to null, and True fills a null
				' with 0 while leaving a set value alone.
				Dim t = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
				If Not value Then
					SetColumnValue(Columns.Fk_Turma, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					SetColumnValue(Columns.Fk_Turma, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Aluno")> _
		Public Property Fk_Aluno() As Integer
			Get
				Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
				' Null reads as 0, as for the other integer FK_ columns; check Fk_AlunoHasValue
				' before treating 0 as a real id.
				Return If(tempValue.HasValue,tempvalue.Value,0)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Aluno, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property Fk_AlunoHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				Dim t = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
				If Not value Then
					SetColumnValue(Columns.Fk_Aluno, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					SetColumnValue(Columns.Fk_Aluno, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Observacoes")> _
		Public Property Observacoes() As String
			Get
				Return GetColumnValue(Of String)(Columns.Observacoes)
			End Get
			Set(value As String)
				SetColumnValue(Columns.Observacoes, value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As Date
			Get
				' A null date reads as the placeholder from new DateTime(1900,1,1), so test
				' CreatedOnHasValue rather than comparing dates.
				Dim tempValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				Return If(tempValue.HasValue,tempvalue.Value,new DateTime(1900,1,1))
			End Get
			Set(value As Date)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				Dim t = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					' Turning HasValue on for a null column stores the same placeholder the getter
					' would return. Reading back gives the same date, but the column is no longer
					' null in the database.
					SetColumnValue(Columns.CreatedOn, new DateTime(1900,1,1))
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
		Public Property ModifiedOn() As Date
			Get
				Dim tempValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				' Same placeholder rule as CreatedOn; ModifiedOnHasValue tells a stored
				' placeholder apart from null.
				Return If(tempValue.HasValue,tempvalue.Value,new DateTime(1900,1,1))
			End Get
			Set(value As Date)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				Dim t = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					SetColumnValue(Columns.ModifiedOn, new DateTime(1900,1,1))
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

		<XmlAttribute("DeletedOn")> _
		Public Property DeletedOn() As Date
			Get
				Dim tempValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
				' Same placeholder rule as CreatedOn; DeletedOnHasValue is what reports whether a
				' deletion time was recorded.
				Return If(tempValue.HasValue,tempvalue.Value,new DateTime(1900,1,1))
			End Get
			Set(value As Date)
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property DeletedOnHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(value As Boolean)
				Dim t = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
				If Not value Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				ElseIf value AndAlso t Is Nothing Then
					SetColumnValue(Columns.DeletedOn, new DateTime(1900,1,1))
				End If
			End Set
		End Property

		<XmlAttribute("DeletedBy")> _
		Public Property DeletedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property

		#End Region

		#Region "De/Constructors"
	  ''' <summary>
	  ''' Writes every integer and date argument as a real value, so rows added this way never get
	  ''' null in those columns. To keep nulls, build an instance and use the HasValue setters
	  ''' instead. The key is left unset for the identity column to fill.
	  ''' </summary>
	  Public Shared Sub Insert(varFk_SinteseIntercalarMomento As String, varFk_Matricula As Integer, varFk_Turma As Integer, varFk_Aluno As Integer, varObservacoes As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
		Dim item As New EquipaPedagSinteseIntercalar()

			item.Fk_SinteseIntercalarMomento = varFk_SinteseIntercalarMomento
			item.Fk_Matricula = varFk_Matricula
			item.Fk_Turma = varFk_Turma
			item.Fk_Aluno = varFk_Aluno
			item.Observacoes = varObservacoes
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.DeletedOn = varDeletedOn
			item.DeletedBy = varDeletedBy

		' Inside a web request the request user's name is passed to Save; otherwise the current
		' thread principal's name is used.
		If System.Web.HttpContext.Current IsNot Nothing Then
		item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
		item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
		End Sub

	  ''' <summary>
	  ''' Overwrites every column of the row with the given key without loading it first, so any
	  ''' argument passed as 0, Nothing or a default date replaces what is stored.
	  ''' </summary>
	  Public Shared Sub Update(varPk_EquipaPedagSinteseIntercalar As Integer, varFk_SinteseIntercalarMomento As String, varFk_Matricula As Integer, varFk_Turma As Integer, varFk_Aluno As Integer, varObservacoes As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
		Dim item As New EquipaPedagSinteseIntercalar()

			item.Pk_EquipaPedagSinteseIntercalar = varPk_EquipaPedagSinteseIntercalar
			item.Fk_SinteseIntercalarMomento = varFk_SinteseIntercalarMomento
			item.Fk_Matricula = varFk_Matricula
			item.Fk_Turma = varFk_Turma
			item.Fk_Aluno = varFk_Aluno
			item.Observacoes = varObservacoes
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.DeletedOn = varDeletedOn
			item.DeletedBy = varDeletedBy

			' Marks the object as an existing row so that Save issues an update on the key;
			' without this the object would be saved as a new insert.
			item.IsNew = False

		If System.Web.HttpContext.Current IsNot Nothing Then
		item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
		item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
		End Sub
		#End Region

		#Region "Schema and Query Accessor"
		Public Shared ReadOnly Property Pk_EquipaPedagSinteseIntercalarColumn() As TableSchema.TableColumn
			Get
				' A positional lookup: indexes 0 to 11 in these accessors follow the order in
				' which GetTableSchema adds the columns, with 0 being the primary key.
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_SinteseIntercalarMomentoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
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

		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property

		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property

		#End Region

		#Region "Columns Struct"
		''' <summary>
		''' The SQL column names the properties pass to GetColumnValue and SetColumnValue; each
		''' string must match the ColumnName set in GetTableSchema.
		''' </summary>
		Public Structure Columns
			 ''' <summary>
			 ''' A Visual Basic structure must declare at least one instance member; the shared name
			 ''' fields alone would not meet that rule.
			 ''' </summary>
			 Dim x As Integer
			 Public Shared Pk_EquipaPedagSinteseIntercalar As String = "PK_EquipaPedagSinteseIntercalar"
			 Public Shared Fk_SinteseIntercalarMomento As String = "FK_SinteseIntercalarMomento"
			 Public Shared Fk_Matricula As String = "FK_Matricula"
			 Public Shared Fk_Turma As String = "FK_Turma"
			 Public Shared Fk_Aluno As String = "FK_Aluno"
			 Public Shared Observacoes As String = "Observacoes"
			 Public Shared CreatedOn As String = "CreatedOn"
			 Public Shared CreatedBy As String = "CreatedBy"
			 Public Shared ModifiedOn As String = "ModifiedOn"
			 Public Shared ModifiedBy As String = "ModifiedBy"
			 Public Shared DeletedOn As String = "DeletedOn"
			 Public Shared DeletedBy As String = "DeletedBy"
		End Structure
		#End Region

	End Class
End namespace
