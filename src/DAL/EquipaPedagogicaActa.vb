' Maps one row of the dbo.M_EquipaPedagogicaActas table to an object through SubSonic's
' ActiveRecord base, which stores each column value by name and handles loading and saving.
' GetTableSchema builds a shared table schema once, keeps it in BaseSchema and registers it with
' the SubSonicProvider data service. Every constructor, the Schema property, CreateQuery and the
' typed column accessors go through it before touching data. Typed properties read and write
' column values by the names in the Columns structure, turning database nulls into 0, False or 1
' January 1900 on read, with paired HasValue properties to test or restore nulls. The shared
' Insert and Update methods fill a fresh instance from their arguments and save it under the
' current user's name.
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the M_EquipaPedagogicaActas table.
	''' </summary>
	<Serializable()> _
	Public Class EquipaPedagogicaActa
		Inherits ActiveRecord(Of EquipaPedagogicaActa)
		#Region ".ctors and Default Settings"

		''' <summary>
		''' Builds an unsaved row. The schema must exist before defaults are applied, and MarkNew
		''' makes the next Save insert rather than update.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' Wraps the base SetDefaults so the parameterless and loading constructors share one call;
		''' the Boolean constructor does not use it.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' When useDatabaseDefaults is False, no defaults are applied, so columns start empty. When
		''' True, ForceDefaults runs in place of SetDefaults. Either way the object is marked new.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub

		''' <summary>
		''' The schema is built first because LoadByKey needs the table and its primary key column
		''' to form its query.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' columnName is a database column name, for example Columns.Fk_Turma, whose value is
		''' "FK_Turma" as the schema spells it, not the property name.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Safe to call repeatedly because GetTableSchema does its work only once per process, so
		''' each constructor calls it without checking.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

		#End Region

		#Region "Schema and Query Accessor"
		''' <summary>
		''' Initializes the shared schema lazily, so shared callers such as CreateQuery and the
		''' typed column accessors work even before any instance has been constructed.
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
		''' Runs its body only while IsSchemaInitialized is False. It declares seventeen columns in
		''' a fixed order, and the typed column accessors below rely on that order by index.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim tblSchema As TableSchema.Table = New TableSchema.Table("M_EquipaPedagogicaActas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				tblSchema.Columns = New TableSchema.TableColumnCollection()
				' Queries for this table are qualified with the dbo schema.
				tblSchema.SchemaName = "dbo"
				'columns

				Dim colvarPkEquipaPedagogicaActas As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				' The database assigns this key on insert, which is why Insert takes no key
				' argument while Update must receive one.
				colvarPkEquipaPedagogicaActas.ColumnName = "PK_EquipaPedagogicaActas"
				colvarPkEquipaPedagogicaActas.DataType = DbType.Int32
				colvarPkEquipaPedagogicaActas.MaxLength = 0
				colvarPkEquipaPedagogicaActas.AutoIncrement = True
				colvarPkEquipaPedagogicaActas.IsNullable = False
				colvarPkEquipaPedagogicaActas.IsPrimaryKey = True
				colvarPkEquipaPedagogicaActas.IsForeignKey = False
				colvarPkEquipaPedagogicaActas.IsReadOnly = False
				tblSchema.Columns.Add(colvarPkEquipaPedagogicaActas)

				Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkTurma.ColumnName = "FK_Turma"
				colvarFkTurma.DataType = DbType.Int32
				colvarFkTurma.MaxLength = 0
				colvarFkTurma.AutoIncrement = False
				' Every column after the primary key is declared nullable, which is why the
				' non-string properties substitute a value when a column reads as null.
				colvarFkTurma.IsNullable = True
				colvarFkTurma.IsPrimaryKey = False
				' No column in this schema is marked as a foreign key, even those whose names
				' start with FK_, so the schema carries no relation to other tables.
				colvarFkTurma.IsForeignKey = False
				colvarFkTurma.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkTurma)

				Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarData.ColumnName = "Data"
				colvarData.DataType = DbType.DateTime
				colvarData.MaxLength = 0
				colvarData.AutoIncrement = False
				colvarData.IsNullable = True
				colvarData.IsPrimaryKey = False
				colvarData.IsForeignKey = False
				colvarData.IsReadOnly = False
				tblSchema.Columns.Add(colvarData)

				Dim colvarHora As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarHora.ColumnName = "Hora"
				' Hora is stored as text of at most ten characters rather than as a time value;
				' the date lives separately in Data.
				colvarHora.DataType = DbType.AnsiString
				colvarHora.MaxLength = 10
				colvarHora.AutoIncrement = False
				colvarHora.IsNullable = True
				colvarHora.IsPrimaryKey = False
				colvarHora.IsForeignKey = False
				colvarHora.IsReadOnly = False
				tblSchema.Columns.Add(colvarHora)

				Dim colvarFkPresidente As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkPresidente.ColumnName = "FK_Presidente"
				colvarFkPresidente.DataType = DbType.Int32
				colvarFkPresidente.MaxLength = 0
				colvarFkPresidente.AutoIncrement = False
				colvarFkPresidente.IsNullable = True
				colvarFkPresidente.IsPrimaryKey = False
				colvarFkPresidente.IsForeignKey = False
				colvarFkPresidente.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkPresidente)

				Dim colvarFkSecretario As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkSecretario.ColumnName = "FK_Secretario"
				colvarFkSecretario.DataType = DbType.Int32
				colvarFkSecretario.MaxLength = 0
				colvarFkSecretario.AutoIncrement = False
				colvarFkSecretario.IsNullable = True
				colvarFkSecretario.IsPrimaryKey = False
				colvarFkSecretario.IsForeignKey = False
				colvarFkSecretario.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkSecretario)

				Dim colvarActa As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarActa.ColumnName = "Acta"
				colvarActa.DataType = DbType.AnsiString
				' 2147483647 is Int32.MaxValue, the length given to unbounded text, so the schema
				' sets no practical size limit on Acta.
				colvarActa.MaxLength = 2147483647
				colvarActa.AutoIncrement = False
				colvarActa.IsNullable = True
				colvarActa.IsPrimaryKey = False
				colvarActa.IsForeignKey = False
				colvarActa.IsReadOnly = False
				tblSchema.Columns.Add(colvarActa)

				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				tblSchema.Columns.Add(colvarCreatedOn)

				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				tblSchema.Columns.Add(colvarCreatedBy)

				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				tblSchema.Columns.Add(colvarModifiedOn)

				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				tblSchema.Columns.Add(colvarModifiedBy)

				Dim colvarActaBloqueada As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarActaBloqueada.ColumnName = "ActaBloqueada"
				' A nullable bit. The ActaBloqueada property reads False both for a stored False
				' and for null, and only ActaBloqueadaHasValue tells them apart.
				colvarActaBloqueada.DataType = DbType.Boolean
				colvarActaBloqueada.MaxLength = 0
				colvarActaBloqueada.AutoIncrement = False
				colvarActaBloqueada.IsNullable = True
				colvarActaBloqueada.IsPrimaryKey = False
				colvarActaBloqueada.IsForeignKey = False
				colvarActaBloqueada.IsReadOnly = False
				tblSchema.Columns.Add(colvarActaBloqueada)

				Dim colvarFkPresidenteDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkPresidenteDeleted.ColumnName = "FK_Presidente_Deleted"
				colvarFkPresidenteDeleted.DataType = DbType.Int32
				colvarFkPresidenteDeleted.MaxLength = 0
				colvarFkPresidenteDeleted.AutoIncrement = False
				colvarFkPresidenteDeleted.IsNullable = True
				colvarFkPresidenteDeleted.IsPrimaryKey = False
				colvarFkPresidenteDeleted.IsForeignKey = False
				colvarFkPresidenteDeleted.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkPresidenteDeleted)

				Dim colvarFkSecretarioDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkSecretarioDeleted.ColumnName = "FK_Secretario_Deleted"
				colvarFkSecretarioDeleted.DataType = DbType.Int32
				colvarFkSecretarioDeleted.MaxLength = 0
				colvarFkSecretarioDeleted.AutoIncrement = False
				colvarFkSecretarioDeleted.IsNullable = True
				colvarFkSecretarioDeleted.IsPrimaryKey = False
				colvarFkSecretarioDeleted.IsForeignKey = False
				colvarFkSecretarioDeleted.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkSecretarioDeleted)

				Dim colvarFkCalendarioAta As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarFkCalendarioAta.ColumnName = "FK_CalendarioAta"
				colvarFkCalendarioAta.DataType = DbType.Int32
				colvarFkCalendarioAta.MaxLength = 0
				colvarFkCalendarioAta.AutoIncrement = False
				colvarFkCalendarioAta.IsNullable = True
				colvarFkCalendarioAta.IsPrimaryKey = False
				colvarFkCalendarioAta.IsForeignKey = False
				colvarFkCalendarioAta.IsReadOnly = False
				tblSchema.Columns.Add(colvarFkCalendarioAta)

				Dim colvarNomeSala As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarNomeSala.ColumnName = "NomeSala"
				colvarNomeSala.DataType = DbType.AnsiString
				colvarNomeSala.MaxLength = 100
				colvarNomeSala.AutoIncrement = False
				colvarNomeSala.IsNullable = True
				colvarNomeSala.IsPrimaryKey = False
				colvarNomeSala.IsForeignKey = False
				colvarNomeSala.IsReadOnly = False
				tblSchema.Columns.Add(colvarNomeSala)

				Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarNumero.ColumnName = "Numero"
				colvarNumero.DataType = DbType.AnsiString
				colvarNumero.MaxLength = 10
				colvarNumero.AutoIncrement = False
				colvarNumero.IsNullable = True
				colvarNumero.IsPrimaryKey = False
				colvarNumero.IsForeignKey = False
				colvarNumero.IsReadOnly = False
				tblSchema.Columns.Add(colvarNumero)

				' Stored in the shared BaseSchema, which the Schema property returns on every
				' later call without rebuilding.
				BaseSchema = tblSchema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaActas", tblSchema)
			End If
		End Sub

		''' <summary>
		''' Builds a SubSonic Query over this table. It goes through Schema rather than BaseSchema
		''' so the table is set up first.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region

		#Region "Props"

		''' <summary>
		''' The XmlAttribute name only governs serialization. The value is looked up by the Columns
		''' string, whose database spelling PK_EquipaPedagogicaActas differs in case from the
		''' property name.
		''' </summary>
		<XmlAttribute("Pk_EquipaPedagogicaActas")> _
		Public Property Pk_EquipaPedagogicaActas() As Integer
			Get
				' Read as a plain Integer with no null handling because the key column is declared
				' not nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaActas)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_EquipaPedagogicaActas, value)
			End Set
		End Property

		<XmlAttribute("Fk_Turma")> _
		Public Property Fk_Turma() As Integer
			Get
				' A null FK_Turma reads as 0, so this property cannot tell null from a stored 0.
				' For example, a row with FK_Turma null gives Fk_Turma = 0, and assigning that
				' back stores 0, not null.
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Turma, value)
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps this flag out of serialization, so a null FK_Turma serializes as the
		''' attribute value 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_TurmaHasValue() As Boolean
			Get
				' Comparing the Nullable result with Nothing tests whether it holds a value. This
				' is True exactly when FK_Turma is non-null, including when it holds 0.
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' False clears the column to null, the only way through these properties to store
				' null in an integer column.
				If Not value Then
					SetColumnValue(Columns.Fk_Turma, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) IsNot Nothing Then
					SetColumnValue(Columns.Fk_Turma, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Data")> _
		Public Property Data() As DateTime
			Get
				Dim result As DateTime
				' A null Data reads as 1 January 1900, the same sentinel the HasValue setter
				' writes. Check DataHasValue before treating the date as real.
				Dim prop As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data)
				If Not prop.HasValue Then
					result = New DateTime(1900, 1, 1)
				Else
					result = prop.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.Data, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property DataHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Data, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.Data) IsNot Nothing Then
					' Restores a non-null date with the same 1900-01-01 sentinel the getter shows
					' for null. Reading Data after setting DataHasValue to True on a null column
					' therefore still gives that date, now actually stored.
					SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property

		<XmlAttribute("Hora")> _
		Public Property Hora() As String
			Get
				' String columns have no HasValue pair because a null column comes back as Nothing
				' and can be tested directly.
				Return GetColumnValue(Of String)(Columns.Hora)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Hora, value)
			End Set
		End Property

		<XmlAttribute("Fk_Presidente")> _
		Public Property Fk_Presidente() As Integer
			Get
				' Same null-to-0 rule as Fk_Turma, so a president key of 0 and no president look
				' alike here.
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Presidente, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_PresidenteHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Fk_Presidente, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente) IsNot Nothing Then
					SetColumnValue(Columns.Fk_Presidente, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Secretario")> _
		Public Property Fk_Secretario() As Integer
			Get
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Secretario, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_SecretarioHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Fk_Secretario, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario) IsNot Nothing Then
					SetColumnValue(Columns.Fk_Secretario, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Acta")> _
		Public Property Acta() As String
			Get
				' The text is returned as stored; no length check against the schema happens in
				' this property.
				Return GetColumnValue(Of String)(Columns.Acta)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Acta, value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				Dim result As DateTime
				' Same 1900-01-01 substitution for null as Data.
				Dim prop As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not prop.HasValue Then
					result = New DateTime(1900, 1, 1)
				Else
					result = prop.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				' True even for a stored 1900-01-01, since only null counts as having no value.
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) IsNot Nothing Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
				Dim result As DateTime
				Dim prop As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not prop.HasValue Then
					result = New DateTime(1900, 1, 1)
				Else
					result = prop.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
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
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) IsNot Nothing Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

		<XmlAttribute("ActaBloqueada")> _
		Public Property ActaBloqueada() As Boolean
			Get
				' A null ActaBloqueada reads as False, the same as an explicit False.
				Dim prop As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada)
				If Not prop.HasValue Then
					Return False
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.ActaBloqueada, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property ActaBloqueadaHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.ActaBloqueada, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada) IsNot Nothing Then
					' Restores a non-null value as False, matching what the getter already showed
					' for null, so reading ActaBloqueada does not change as a result.
					SetColumnValue(Columns.ActaBloqueada, False)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Presidente_Deleted")> _
		Public Property Fk_Presidente_Deleted() As Integer
			Get
				' Fk_Presidente_Deleted and Fk_Secretario_Deleted follow the same null-to-0 rule
				' as the other integer columns.
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Presidente_Deleted, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_Presidente_DeletedHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Fk_Presidente_Deleted, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted) IsNot Nothing Then
					SetColumnValue(Columns.Fk_Presidente_Deleted, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_Secretario_Deleted")> _
		Public Property Fk_Secretario_Deleted() As Integer
			Get
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Secretario_Deleted, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_Secretario_DeletedHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Fk_Secretario_Deleted, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted) IsNot Nothing Then
					SetColumnValue(Columns.Fk_Secretario_Deleted, 0)
				End If
			End Set
		End Property

		<XmlAttribute("Fk_CalendarioAta")> _
		Public Property Fk_CalendarioAta() As Integer
			Get
				' Reads 0 when FK_CalendarioAta is null; Fk_CalendarioAtaHasValue distinguishes
				' the two cases.
				Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CalendarioAta)
				If Not prop.HasValue Then
					Return 0
				Else
					Return prop.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_CalendarioAta, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_CalendarioAtaHasValue() As Boolean
			Get
				If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CalendarioAta) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If Not value Then
					SetColumnValue(Columns.Fk_CalendarioAta, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CalendarioAta) IsNot Nothing Then
					SetColumnValue(Columns.Fk_CalendarioAta, 0)
				End If
			End Set
		End Property

		<XmlAttribute("NomeSala")> _
		Public Property NomeSala() As String
			Get
				' The schema limits NomeSala to 100 characters; nothing here shortens longer text
				' before it reaches the database.
				Return GetColumnValue(Of String)(Columns.NomeSala)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeSala, value)
			End Set
		End Property

		<XmlAttribute("Numero")> _
		Public Property Numero() As String
			Get
				' Numero is text of up to ten characters, not a number, so values such as "10" and
				' "9" compare as strings.
				Return GetColumnValue(Of String)(Columns.Numero)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Numero, value)
			End Set
		End Property

		#End Region

		''' <summary>
		''' Creates and saves a new row in one call. Every argument is assigned, so no nullable
		''' column can be left null through this method: a 0 key or a 1900-01-01 date is stored as
		''' that value.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varData As DateTime, ByVal varHora As String, ByVal varFk_Presidente As Integer, ByVal varFk_Secretario As Integer, ByVal varActa As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varActaBloqueada As Boolean, ByVal varFk_Presidente_Deleted As Integer, ByVal varFk_Secretario_Deleted As Integer, ByVal varFk_CalendarioAta As Integer, ByVal varNomeSala As String, ByVal varNumero As String)
			' The parameterless constructor applies defaults and marks the object new, so the Save
			' below inserts.
			Dim item As EquipaPedagogicaActa = New EquipaPedagogicaActa()
			item.Fk_Turma = varFk_Turma
			item.Data = varData
			item.Hora = varHora
			item.Fk_Presidente = varFk_Presidente
			item.Fk_Secretario = varFk_Secretario
			item.Acta = varActa
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.ActaBloqueada = varActaBloqueada
			item.Fk_Presidente_Deleted = varFk_Presidente_Deleted
			item.Fk_Secretario_Deleted = varFk_Secretario_Deleted
			item.Fk_CalendarioAta = varFk_CalendarioAta
			item.NomeSala = varNomeSala
			item.Numero = varNumero
			' Inside a web request, the save runs under the request user's name. Elsewhere, such
			' as on a background thread, it uses the current thread principal's name.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub

		''' <summary>
		''' Overwrites every column of the row whose key is varPk_EquipaPedagogicaActas without
		''' loading it first. Any argument passed as 0, Nothing or a default date replaces what was
		''' stored, including CreatedOn and CreatedBy.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_EquipaPedagogicaActas As Integer, ByVal varFk_Turma As Integer, ByVal varData As DateTime, ByVal varHora As String, ByVal varFk_Presidente As Integer, ByVal varFk_Secretario As Integer, ByVal varActa As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varActaBloqueada As Boolean, ByVal varFk_Presidente_Deleted As Integer, ByVal varFk_Secretario_Deleted As Integer, ByVal varFk_CalendarioAta As Integer, ByVal varNomeSala As String, ByVal varNumero As String)
			Dim item As EquipaPedagogicaActa = New EquipaPedagogicaActa()
			item.Pk_EquipaPedagogicaActas = varPk_EquipaPedagogicaActas
			item.Fk_Turma = varFk_Turma
			item.Data = varData
			item.Hora = varHora
			item.Fk_Presidente = varFk_Presidente
			item.Fk_Secretario = varFk_Secretario
			item.Acta = varActa
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.ActaBloqueada = varActaBloqueada
			item.Fk_Presidente_Deleted = varFk_Presidente_Deleted
			item.Fk_Secretario_Deleted = varFk_Secretario_Deleted
			item.Fk_CalendarioAta = varFk_CalendarioAta
			item.NomeSala = varNomeSala
			item.Numero = varNumero
			' Clears the new flag set by the constructor, so Save updates the row matching the key
			' instead of inserting another row.
			item.IsNew = False
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub

		#Region "Typed Columns"

		''' <summary>
		''' Each accessor fetches a column by position, which follows the order of the Columns.Add
		''' calls in GetTableSchema. Inserting or reordering a column there shifts every index after
		''' it. For example, ActaBloqueada is the twelfth column added, so ActaBloqueadaColumn uses
		''' index 11.
		''' </summary>
		Public Shared ReadOnly Property Pk_EquipaPedagogicaActasColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property HoraColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_PresidenteColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_SecretarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property ActaColumn() As TableSchema.TableColumn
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

		Public Shared ReadOnly Property ActaBloqueadaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_Presidente_DeletedColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_Secretario_DeletedColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_CalendarioAtaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property

		Public Shared ReadOnly Property NomeSalaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(15)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
			Get
				' Index 16 is the last of the seventeen columns, counting from 0 for the primary
				' key.
				Return Schema.Columns(16)
			End Get
		End Property

		#End Region

		#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names as shared strings so the properties and callers refer to
		''' columns without retyping them. Each value must match the ColumnName set in
		''' GetTableSchema exactly.
		''' </summary>
		Public Structure Columns
			 ''' <summary>
			 ''' A Visual Basic structure must declare at least one instance member, and this field
			 ''' is the only one here; all column names are shared.
			 ''' </summary>
			 Dim x As Integer
			 Public Shared Pk_EquipaPedagogicaActas As String = "PK_EquipaPedagogicaActas"
			 Public Shared Fk_Turma As String = "FK_Turma"
			 Public Shared Data As String = "Data"
			 Public Shared Hora As String = "Hora"
			 Public Shared Fk_Presidente As String = "FK_Presidente"
			 Public Shared Fk_Secretario As String = "FK_Secretario"
			 Public Shared Acta As String = "Acta"
			 Public Shared CreatedOn As String = "CreatedOn"
			 Public Shared CreatedBy As String = "CreatedBy"
			 Public Shared ModifiedOn As String = "ModifiedOn"
			 Public Shared ModifiedBy As String = "ModifiedBy"
			 Public Shared ActaBloqueada As String = "ActaBloqueada"
			 ''' <summary>
			 ''' The _Deleted names keep the database spelling with the FK_ prefix, while the field
			 ''' and property names use Fk_.
			 ''' </summary>
			 Public Shared Fk_Presidente_Deleted As String = "FK_Presidente_Deleted"
			 Public Shared Fk_Secretario_Deleted As String = "FK_Secretario_Deleted"
			 Public Shared Fk_CalendarioAta As String = "FK_CalendarioAta"
			 Public Shared NomeSala As String = "NomeSala"
			 Public Shared Numero As String = "Numero"
		End Structure

		#End Region
	End Class
End Namespace
