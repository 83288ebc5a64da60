' Maps one row of the dbo table D_CentroRecursosEducativosMISI to a SubSonic active record.
' GetTableSchema builds the column definitions once, stores them in BaseSchema and registers them
' with the "SubSonicProvider" provider. Every constructor, the Schema property and CreateQuery
' reach that builder before touching column data. Typed properties read and write values by column
' name through the Columns structure. Nullable integer and date columns appear as plain values
' with matching HasValue flags. The shared Insert and Update methods copy their arguments into a
' fresh instance and save it under the current user's name.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' Each instance holds one row's column values; loading, saving and value storage come from the
''' ActiveRecord base class through LoadByKey, LoadByParam, Save, GetColumnValue and SetColumnValue.
''' </summary>
<Serializable()> _
Public Class CentroRecursosEducativosMISI
    Inherits ActiveRecord(Of CentroRecursosEducativosMISI)
#Region " Initialisation & Schema Setup "
    ''' <summary>
    ''' The schema must exist before defaults are applied, because defaults attach to its columns.
    ''' MarkNew comes last so that a later Save treats the object as a row not yet in the table.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' When useDatabaseDefaults is False, no defaults are applied at all. The parameterless
    ''' constructor, by contrast, always calls SetDefaults.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    ''' <summary>
    ''' A private wrapper shared by the parameterless and loading constructors, so each applies
    ''' defaults in the same way.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    ''' <summary>
    ''' Fills the object from the row whose primary key equals keyID. Unlike the first two
    ''' constructors it never calls MarkNew, so the object is treated as an existing row.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' Loads by an arbitrary column. Pass a name from the Columns structure, because the names must
    ''' match the ColumnName values set in GetTableSchema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

    ''' <summary>
    ''' Calling this repeatedly is cheap, because GetTableSchema rebuilds nothing once
    ''' IsSchemaInitialized is true.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' The schema is shared by all instances and built on first access. This lets the shared
    ''' typed-column properties work even before any instance has been created.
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
    ''' The order of the Columns.Add calls below fixes the indexes used by the typed column
    ''' properties. The primary key ends up at index 0 and ModifiedBy at index 11. Inserting or
    ''' reordering a column here shifts every later index.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("D_CentroRecursosEducativosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The table is bound to the provider named "SubSonicProvider". The same name is used
            ' at the end of this method to register the finished schema.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPk_CentroRecursoEducativoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' This is the only non-nullable column. It is auto-incremented, so the database
            ' assigns its value on insert and Insert never sets it.
            colvarPk_CentroRecursoEducativoMISI.ColumnName = "PK_CentroRecursoEducativoMISI"
            colvarPk_CentroRecursoEducativoMISI.DataType = DbType.Int32
            colvarPk_CentroRecursoEducativoMISI.MaxLength = 0
            colvarPk_CentroRecursoEducativoMISI.AutoIncrement = True
            colvarPk_CentroRecursoEducativoMISI.IsNullable = False
            colvarPk_CentroRecursoEducativoMISI.IsPrimaryKey = True
            colvarPk_CentroRecursoEducativoMISI.IsForeignKey = False
            colvarPk_CentroRecursoEducativoMISI.IsReadOnly = False
            schemaTable.Columns.Add(colvarPk_CentroRecursoEducativoMISI)

            ' IsForeignKey is False, so the schema declares no relation for this column; it is
            ' treated as a plain nullable integer.
            Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schemaTable.Columns.Add(colvarFk_Escola)

            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.Int32
            colvarTipo.MaxLength = 0
            colvarTipo.AutoIncrement = False
            colvarTipo.IsNullable = True
            colvarTipo.IsPrimaryKey = False
            colvarTipo.IsForeignKey = False
            colvarTipo.IsReadOnly = False
            schemaTable.Columns.Add(colvarTipo)

            ' AnsiString maps to a non-Unicode string parameter, with a length limit of 255.
            Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            colvarDesignacao.MaxLength = 255
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarDesignacao)

            Dim colvarArea As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarArea.ColumnName = "Area"
            colvarArea.DataType = DbType.Int32
            colvarArea.MaxLength = 0
            colvarArea.AutoIncrement = False
            colvarArea.IsNullable = True
            colvarArea.IsPrimaryKey = False
            colvarArea.IsForeignKey = False
            colvarArea.IsReadOnly = False
            schemaTable.Columns.Add(colvarArea)

            Dim colvarCapacidadeAcolhimento As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCapacidadeAcolhimento.ColumnName = "CapacidadeAcolhimento"
            colvarCapacidadeAcolhimento.DataType = DbType.Int32
            colvarCapacidadeAcolhimento.MaxLength = 0
            colvarCapacidadeAcolhimento.AutoIncrement = False
            colvarCapacidadeAcolhimento.IsNullable = True
            colvarCapacidadeAcolhimento.IsPrimaryKey = False
            colvarCapacidadeAcolhimento.IsForeignKey = False
            colvarCapacidadeAcolhimento.IsReadOnly = False
            schemaTable.Columns.Add(colvarCapacidadeAcolhimento)

            Dim colvarMediaUtentes As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarMediaUtentes.ColumnName = "MediaUtentes"
            colvarMediaUtentes.DataType = DbType.Int32
            colvarMediaUtentes.MaxLength = 0
            colvarMediaUtentes.AutoIncrement = False
            colvarMediaUtentes.IsNullable = True
            colvarMediaUtentes.IsPrimaryKey = False
            colvarMediaUtentes.IsForeignKey = False
            colvarMediaUtentes.IsReadOnly = False
            schemaTable.Columns.Add(colvarMediaUtentes)

            ' Like CreatedBy and ModifiedBy, this column is a non-Unicode string limited to 50
            ' characters.
            Dim colvarFuncionamento As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFuncionamento.ColumnName = "Funcionamento"
            colvarFuncionamento.DataType = DbType.AnsiString
            colvarFuncionamento.MaxLength = 50
            colvarFuncionamento.AutoIncrement = False
            colvarFuncionamento.IsNullable = True
            colvarFuncionamento.IsPrimaryKey = False
            colvarFuncionamento.IsForeignKey = False
            colvarFuncionamento.IsReadOnly = False
            schemaTable.Columns.Add(colvarFuncionamento)

            ' The four audit columns from here on are all nullable. Their date properties replace
            ' NULL with a 1900-01-01 placeholder.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            ' BaseSchema is assigned before registration, which is what Schema later checks
            ' against Nothing.
            BaseSchema = schemaTable
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_CentroRecursosEducativosMISI", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Reading Schema here builds the table definition on demand, so a query can be created before
    ''' any instance exists.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#Region "Props"

    ''' <summary>
    ''' The primary key is non-nullable, so it is read directly as Integer with no null mapping.
    ''' Update sets it to choose which row is overwritten.
    ''' </summary>
    <XmlAttribute("Pk_CentroRecursoEducativoMISI")> _
    Public Property Pk_CentroRecursoEducativoMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_CentroRecursoEducativoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_CentroRecursoEducativoMISI, value)
        End Set
    End Property

    ''' <summary>
    ''' The getter turns a database NULL into 0, so 0 from this property cannot tell NULL apart from
    ''' a stored zero; use Fk_EscolaHasValue for that. The setter always stores a non-null value, so
    ''' assigning 0 writes 0, not NULL.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' The getter reports whether the column is NULL. Setting False writes NULL. Setting True
    ''' writes 0 only when the column is currently NULL and otherwise keeps the existing value. For
    ''' example, NULL becomes 0, while 7 stays 7.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_Escola = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And (varFk_Escola Is Nothing) Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same NULL-to-0 read mapping as Fk_Escola.
    ''' </summary>
    <XmlAttribute("Tipo")> _
    Public Property Tipo() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Tipo, value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rules as Fk_EscolaHasValue: False clears the column to NULL, and True fills
    ''' in 0 only when it is empty.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TipoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varTipo = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
            If Not value Then
                SetColumnValue(Columns.Tipo, Nothing)
            ElseIf value And (varTipo Is Nothing) Then
                SetColumnValue(Columns.Tipo, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns need no mapping; a NULL column comes back as Nothing.
    ''' </summary>
    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0; check AreaHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("Area")> _
    Public Property Area() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Area)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Area, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears Area to NULL; True sets it to 0 only if it is currently NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AreaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Area) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varArea = GetColumnValue(Of Nullable(Of Integer))(Columns.Area)
            If Not value Then
                SetColumnValue(Columns.Area, Nothing)
            ElseIf value And (varArea Is Nothing) Then
                SetColumnValue(Columns.Area, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0; check CapacidadeAcolhimentoHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("CapacidadeAcolhimento")> _
    Public Property CapacidadeAcolhimento() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CapacidadeAcolhimento)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.CapacidadeAcolhimento, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears the column to NULL; True sets it to 0 only if it is currently NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CapacidadeAcolhimentoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.CapacidadeAcolhimento) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varCapacidadeAcolhimento = GetColumnValue(Of Nullable(Of Integer))(Columns.CapacidadeAcolhimento)
            If Not value Then
                SetColumnValue(Columns.CapacidadeAcolhimento, Nothing)
            ElseIf value And (varCapacidadeAcolhimento Is Nothing) Then
                SetColumnValue(Columns.CapacidadeAcolhimento, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0; check MediaUtentesHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("MediaUtentes")> _
    Public Property MediaUtentes() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.MediaUtentes)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.MediaUtentes, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears the column to NULL; True sets it to 0 only if it is currently NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property MediaUtentesHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.MediaUtentes) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varMediaUtentes = GetColumnValue(Of Nullable(Of Integer))(Columns.MediaUtentes)
            If Not value Then
                SetColumnValue(Columns.MediaUtentes, Nothing)
            ElseIf value And (varMediaUtentes Is Nothing) Then
                SetColumnValue(Columns.MediaUtentes, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL column is returned as Nothing.
    ''' </summary>
    <XmlAttribute("Funcionamento")> _
    Public Property Funcionamento() As String
        Get
            Return GetColumnValue(Of String)(Columns.Funcionamento)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Funcionamento, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL date is returned as 1 January 1900 rather than failing. A date genuinely stored as
    ''' that day therefore looks the same as NULL; CreatedOnHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a NULL column writes the 1900-01-01 placeholder, so the getter's NULL result
    ''' then becomes a real stored value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varCreatedOn = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And (varCreatedOn Is Nothing) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL column is returned as Nothing.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same 1900-01-01 placeholder rule for NULL as CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears the column to NULL; True writes 1900-01-01 only when it is currently NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim varModifiedOn = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And (varModifiedOn Is Nothing) Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL column is returned as Nothing.
    ''' </summary>
    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

#End Region


    '/// <summary>
    '/// Inserts a record, can be used with the Object Query Builder
    '/// </summary>
	Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varTipo As Integer, ByVal varDesignacao As String, ByVal varArea As Integer, ByVal varCapacidadeAcolhimento As Integer, ByVal varMediaUtentes As Integer, ByVal varFuncionamento As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
		' The parameterless constructor marks the item as new, so Save inserts it, and the
		' auto-increment key is left for the database. Every integer and date argument is written
		' as a non-null value, so this method never stores NULL in those columns; 0 is stored as
		' 0.
		Dim item As New CentroRecursosEducativosMISI()

		item.Fk_Escola = varFk_Escola
		item.Tipo = varTipo
		item.Designacao = varDesignacao
		item.Area = varArea
		item.CapacidadeAcolhimento = varCapacidadeAcolhimento
		item.MediaUtentes = varMediaUtentes
		item.Funcionamento = varFuncionamento
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy

		' Inside a web request the request user's name is passed to Save; outside one, the name
		' comes from the current thread's principal.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If

	End Sub

    '/// <summary>
    '/// Updates a record, can be used with the Object Query Builder
    '/// </summary>
	Public Shared Sub Update(ByVal varPk_CentroRecursoEducativoMISI As Integer, ByVal varFk_Escola As Integer, ByVal varTipo As Integer, ByVal varDesignacao As String, ByVal varArea As Integer, ByVal varCapacidadeAcolhimento As Integer, ByVal varMediaUtentes As Integer, ByVal varFuncionamento As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
		' The target row is never loaded. Each column is overwritten with the supplied arguments,
		' so a caller must pass every current value it wants to keep.
		Dim item As New CentroRecursosEducativosMISI()

		item.Pk_CentroRecursoEducativoMISI = varPk_CentroRecursoEducativoMISI
		item.Fk_Escola = varFk_Escola
		item.Tipo = varTipo
		item.Designacao = varDesignacao
		item.Area = varArea
		item.CapacidadeAcolhimento = varCapacidadeAcolhimento
		item.MediaUtentes = varMediaUtentes
		item.Funcionamento = varFuncionamento
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy

		' The constructor called MarkNew. Without clearing IsNew here, Save would insert a second
		' row instead of updating the one identified by the primary key.
		item.IsNew = False

		' The user name is chosen the same way as in Insert.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub

#Region "Typed Columns"

    ''' <summary>
    ''' Each typed column is fetched by position, not by name, so the index must match the Add order
    ''' in GetTableSchema. For example, TipoColumn uses index 2 because Tipo is the third column
    ''' added.
    ''' </summary>
    Public Shared ReadOnly Property Pk_CentroRecursoEducativoMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property AreaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property CapacidadeAcolhimentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property MediaUtentesColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property FuncionamentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    ''' <summary>
    ''' ModifiedBy was added last of the 12 columns, so its index is 11.
    ''' </summary>
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' These names are the keys that GetColumnValue, SetColumnValue and LoadByParam look up. Each
    ''' must equal the ColumnName given in GetTableSchema, including the upper-case PK and FK
    ''' prefixes.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and every name below
        ''' is Shared.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_CentroRecursoEducativoMISI As String = "PK_CentroRecursoEducativoMISI"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Tipo As String = "Tipo"
        Public Shared Designacao As String = "Designacao"
        Public Shared Area As String = "Area"
        Public Shared CapacidadeAcolhimento As String = "CapacidadeAcolhimento"
        Public Shared MediaUtentes As String = "MediaUtentes"
        Public Shared Funcionamento As String = "Funcionamento"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure

#End Region

End Class
End Namespace
