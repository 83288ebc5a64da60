' Maps rows of the D_EscolasAgrupamento table, reached through the SubSonicProviderIdentificacao
' data provider, onto a SubSonic ActiveRecord. Every constructor first builds or reuses the shared
' table schema, which is created once, stored in BaseSchema and registered with the provider so
' queries can find it. Typed properties read and write column values by the names in the Columns
' structure, turning database nulls into fixed placeholders, while paired HasValue properties
' expose and control nullness. Shared Insert and Update helpers fill a fresh record from plain
' arguments and save it under the current user's name. The typed column accessors return schema
' columns by position, so the order of columns in the schema is part of the contract.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DALIDENT

''' <summary>
''' ActiveRecord class for the D_EscolasAgrupamento table.
''' </summary>
<System.Serializable()> _
Partial Public Class EscolasAgrupamento
    Inherits ActiveRecord(Of EscolasAgrupamento)

    ''' <summary>
    ''' Creates an unsaved record with the defaults applied by SetDefaults, then marks it new so
    ''' that a later Save inserts it rather than updating a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults: when
    ''' useDatabaseDefaults is True, ForceDefaults runs instead, and when it is False the record
    ''' starts with no defaults applied at all.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Acts as the single entry point through which the parameterless and loading constructors
    ''' apply defaults.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Applies defaults first and then loads the row whose primary key equals keyID, so any column
    ''' the load fills overwrites its default; MarkNew is not called here, unlike the constructors
    ''' that create fresh records.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any column name and value instead of the key; columnName is a database column name
    ''' such as those held in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first so that the schema exists before defaults or loading
    ''' touch column metadata.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema lazily for shared code, such as CreateQuery or the typed column accessors,
    ''' that can run before any instance has been constructed.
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

        ' This guard makes schema construction run only once; later calls leave BaseSchema and the
        ' provider registration as they are.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As New TableSchema.Table("D_EscolasAgrupamento", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            ' Columns are added in a fixed order, and the typed column accessors below read them
            ' by index 0 to 11. Inserting, removing or reordering a column here shifts every later
            ' index.
            Dim colvarPkEscolaAgrupamento As New TableSchema.TableColumn(schemaTable)
            colvarPkEscolaAgrupamento.ColumnName = "PK_EscolaAgrupamento"
            colvarPkEscolaAgrupamento.DataType = DbType.Int32
            colvarPkEscolaAgrupamento.MaxLength = 0
            ' The key is generated by the database, which is why Insert below never sets
            ' Pk_EscolaAgrupamento.
            colvarPkEscolaAgrupamento.AutoIncrement = True
            colvarPkEscolaAgrupamento.IsNullable = False
            colvarPkEscolaAgrupamento.IsPrimaryKey = True
            colvarPkEscolaAgrupamento.IsForeignKey = False
            colvarPkEscolaAgrupamento.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkEscolaAgrupamento)

            ' The MaxLength values here are 50 for the codes and user names and 255 for the name.
            ' This class does not trim values set through the properties to fit them.
            Dim colvarCodigoEscola As New TableSchema.TableColumn(schemaTable)
            colvarCodigoEscola.ColumnName = "CodigoEscola"
            colvarCodigoEscola.DataType = DbType.AnsiString
            colvarCodigoEscola.MaxLength = 50
            colvarCodigoEscola.AutoIncrement = False
            colvarCodigoEscola.IsNullable = True
            colvarCodigoEscola.IsPrimaryKey = False
            colvarCodigoEscola.IsForeignKey = False
            colvarCodigoEscola.IsReadOnly = False
            schemaTable.Columns.Add(colvarCodigoEscola)

            Dim colvarCodigoEscolaMISI As New TableSchema.TableColumn(schemaTable)
            colvarCodigoEscolaMISI.ColumnName = "CodigoEscolaMISI"
            colvarCodigoEscolaMISI.DataType = DbType.AnsiString
            colvarCodigoEscolaMISI.MaxLength = 50
            colvarCodigoEscolaMISI.AutoIncrement = False
            colvarCodigoEscolaMISI.IsNullable = True
            colvarCodigoEscolaMISI.IsPrimaryKey = False
            colvarCodigoEscolaMISI.IsForeignKey = False
            colvarCodigoEscolaMISI.IsReadOnly = False
            schemaTable.Columns.Add(colvarCodigoEscolaMISI)

            Dim colvarNomeEscola As New TableSchema.TableColumn(schemaTable)
            colvarNomeEscola.ColumnName = "NomeEscola"
            colvarNomeEscola.DataType = DbType.AnsiString
            colvarNomeEscola.MaxLength = 255
            colvarNomeEscola.AutoIncrement = False
            colvarNomeEscola.IsNullable = True
            colvarNomeEscola.IsPrimaryKey = False
            colvarNomeEscola.IsForeignKey = False
            colvarNomeEscola.IsReadOnly = False
            schemaTable.Columns.Add(colvarNomeEscola)

            ' FK_Escola and FK_EscolaSede are marked IsForeignKey False, so this schema records no
            ' relationship for them; they are plain nullable integers.
            Dim colvarFkEscola As New TableSchema.TableColumn(schemaTable)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkEscola)

            Dim colvarFkEscolaSede As New TableSchema.TableColumn(schemaTable)
            colvarFkEscolaSede.ColumnName = "FK_EscolaSede"
            colvarFkEscolaSede.DataType = DbType.Int32
            colvarFkEscolaSede.MaxLength = 0
            colvarFkEscolaSede.AutoIncrement = False
            colvarFkEscolaSede.IsNullable = True
            colvarFkEscolaSede.IsPrimaryKey = False
            colvarFkEscolaSede.IsForeignKey = False
            colvarFkEscolaSede.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkEscolaSede)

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

            ' This column name ends in a lowercase suffix that the Columns structure repeats
            ' exactly. The two strings must stay identical for property reads and writes to find
            ' the column.
            Dim colvarNumMinutosUmTempoLectivo_Unused As New TableSchema.TableColumn(schemaTable)
            colvarNumMinutosUmTempoLectivo_Unused.ColumnName = "NumMinutosUmTempoLectivo_unused"
            colvarNumMinutosUmTempoLectivo_Unused.DataType = DbType.Double
            colvarNumMinutosUmTempoLectivo_Unused.MaxLength = 0
            colvarNumMinutosUmTempoLectivo_Unused.AutoIncrement = False
            colvarNumMinutosUmTempoLectivo_Unused.IsNullable = True
            colvarNumMinutosUmTempoLectivo_Unused.IsPrimaryKey = False
            colvarNumMinutosUmTempoLectivo_Unused.IsForeignKey = False
            colvarNumMinutosUmTempoLectivo_Unused.IsReadOnly = False
            schemaTable.Columns.Add(colvarNumMinutosUmTempoLectivo_Unused)

            Dim colvarActiva As New TableSchema.TableColumn(schemaTable)
            colvarActiva.ColumnName = "Activa"
            colvarActiva.DataType = DbType.Boolean
            colvarActiva.MaxLength = 0
            colvarActiva.AutoIncrement = False
            colvarActiva.IsNullable = True
            colvarActiva.IsPrimaryKey = False
            colvarActiva.IsForeignKey = False
            colvarActiva.IsReadOnly = False
            schemaTable.Columns.Add(colvarActiva)

            ' BaseSchema is assigned only after all twelve columns are added, and the same table
            ' object is then registered with the provider under the table name.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_EscolasAgrupamento", schemaTable)
        End If
    End Sub

#Region "Query Accessor"
    ''' <summary>
    ''' Builds a query against the shared schema, which triggers schema construction if no instance
    ''' has been created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' The key is read directly as Integer, with no null placeholder and no HasValue companion,
    ''' which matches its non-nullable schema definition.
    ''' </summary>
    <XmlAttribute("Pk_EscolaAgrupamento")> _
    Public Property Pk_EscolaAgrupamento() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EscolaAgrupamento)
        End Get
        Set
            SetColumnValue(Columns.Pk_EscolaAgrupamento, value)
        End Set
    End Property

    ''' <summary>
    ''' String columns are read and written as they are, with no null placeholder and no HasValue
    ''' companion, unlike the nullable numeric, date and Boolean columns.
    ''' </summary>
    <XmlAttribute("CodigoEscola")> _
    Public Property CodigoEscola() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodigoEscola)
        End Get
        Set
            SetColumnValue(Columns.CodigoEscola, value)
        End Set
    End Property

    <XmlAttribute("CodigoEscolaMISI")> _
    Public Property CodigoEscolaMISI() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodigoEscolaMISI)
        End Get
        Set
            SetColumnValue(Columns.CodigoEscolaMISI, value)
        End Set
    End Property

    <XmlAttribute("NomeEscola")> _
    Public Property NomeEscola() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeEscola)
        End Get
        Set
            SetColumnValue(Columns.NomeEscola, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A null FK_Escola reads as 0, so a stored 0 and a null look the same through this
            ' property; only Fk_EscolaHasValue tells them apart.
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            Return If(colValue Is Nothing, 0, colValue.Value)
        End Get
        Set
            ' This setter always stores a number, so it cannot make the column null; setting
            ' Fk_EscolaHasValue to False is the way to do that.
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this helper out of the XML output, because it describes the nullness of
    ''' Fk_Escola rather than a column of its own.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            ' Setting False stores null whatever the current value is. Setting True fills in 0
            ' only when the column is null and leaves an existing value untouched: with FK_Escola
            ' at 7, setting True keeps 7, while a null becomes 0.
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Value = False Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_EscolaSede")> _
    Public Property Fk_EscolaSede() As Integer
        Get
            ' Uses the same null-to-0 mapping as Fk_Escola, with Fk_EscolaSedeHasValue as its null
            ' switch.
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaSede)
            Return If(colValue Is Nothing, 0, colValue.Value)
        End Get
        Set
            SetColumnValue(Columns.Fk_EscolaSede, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EscolaSedeHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaSede) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            ' Uses the same switch logic as Fk_EscolaHasValue, applied to FK_EscolaSede.
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaSede)
            If Value = False Then
                SetColumnValue(Columns.Fk_EscolaSede, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.Fk_EscolaSede, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' A null CreatedOn reads as the fixed DateTime placeholder built here. A stored value
            ' equal to that placeholder can only be told apart from null through
            ' CreatedOnHasValue.
            Return If(colValue Is Nothing, New DateTime(1900, 1, 1), colValue.Value)
        End Get
        Set
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            ' Switching this on fills a null with the same placeholder date that the getter
            ' returns for null. After setting True, the getter's result does not change, but the
            ' stored value changes from null to a real date.
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
            ' ModifiedOn follows the same placeholder rule as CreatedOn, and ModifiedOnHasValue
            ' controls its nullness.
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            Return If(colValue Is Nothing, New DateTime(1900, 1, 1), colValue.Value)
        End Get
        Set
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

    <XmlAttribute("NumMinutosUmTempoLectivo_Unused")> _
    Public Property NumMinutosUmTempoLectivo_Unused() As Double
        Get
            Dim colValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMinutosUmTempoLectivo_Unused)
            ' Null reads as 0.0, so 0.0 and null can only be told apart through
            ' NumMinutosUmTempoLectivo_UnusedHasValue.
            Return If(colValue Is Nothing, 0.0, colValue.Value)
        End Get
        Set
            SetColumnValue(Columns.NumMinutosUmTempoLectivo_Unused, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumMinutosUmTempoLectivo_UnusedHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Double))(Columns.NumMinutosUmTempoLectivo_Unused) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            Dim colValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMinutosUmTempoLectivo_Unused)
            If Value = False Then
                SetColumnValue(Columns.NumMinutosUmTempoLectivo_Unused, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.NumMinutosUmTempoLectivo_Unused, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Activa")> _
    Public Property Activa() As Boolean
        Get
            Dim colValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activa)
            ' A null Activa reads as False, so an unset flag behaves like an inactive one to any
            ' caller that uses only this property.
            Return If(colValue Is Nothing, False, colValue.Value)
        End Get
        Set
            SetColumnValue(Columns.Activa, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ActivaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Boolean))(Columns.Activa) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set
            ' Switching on an unset flag stores False, not True: True here means the column holds
            ' a value, not that the record is active.
            Dim colValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activa)
            If Value = False Then
                SetColumnValue(Columns.Activa, Nothing)
            ElseIf Value And (colValue Is Nothing) Then
                SetColumnValue(Columns.Activa, False)
            End If
        End Set
    End Property

#End Region

#Region "Inserts"
    ''' <summary>
    ''' Builds a new record through the parameterless constructor, so defaults are applied first and
    ''' then overwritten by every argument. Every parameter is a non-nullable value or a string, so
    ''' the nullable numeric, date and Boolean columns all receive a concrete value. For example,
    ''' passing 0 for varFk_Escola stores 0, not null.
    ''' </summary>
    Public Shared Sub Insert( _
    ByVal varCodigoEscola As String, _
    ByVal varCodigoEscolaMISI As String, _
    ByVal varNomeEscola As String, _
    ByVal varFk_Escola As Integer, _
    ByVal varFk_EscolaSede As Integer, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String, _
    ByVal varNumMinutosUmTempoLectivo_Unused As Double, _
    ByVal varActiva As Boolean)

        Dim item As New EscolasAgrupamento()

        item.CodigoEscola = varCodigoEscola
        item.CodigoEscolaMISI = varCodigoEscolaMISI
        item.NomeEscola = varNomeEscola
        item.Fk_Escola = varFk_Escola
        item.Fk_EscolaSede = varFk_EscolaSede
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.NumMinutosUmTempoLectivo_Unused = varNumMinutosUmTempoLectivo_Unused
        item.Activa = varActiva

        ' The user name passed to Save comes from the web request when one is active and otherwise
        ' from the current thread's principal, so this helper also runs outside an ASP.NET
        ' request.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Updates"
    ''' <summary>
    ''' Writes a full row by key without reading it first. A fresh record is filled from every
    ''' argument, so any column that should not change must be passed with its current value, or it
    ''' is overwritten.
    ''' </summary>
    Public Shared Sub Update( _
    ByVal varPk_EscolaAgrupamento As Integer, _
    ByVal varCodigoEscola As String, _
    ByVal varCodigoEscolaMISI As String, _
    ByVal varNomeEscola As String, _
    ByVal varFk_Escola As Integer, _
    ByVal varFk_EscolaSede As Integer, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String, _
    ByVal varNumMinutosUmTempoLectivo_Unused As Double, _
    ByVal varActiva As Boolean)

        Dim item As New EscolasAgrupamento()

        item.Pk_EscolaAgrupamento = varPk_EscolaAgrupamento
        item.CodigoEscola = varCodigoEscola
        item.CodigoEscolaMISI = varCodigoEscolaMISI
        item.NomeEscola = varNomeEscola
        item.Fk_Escola = varFk_Escola
        item.Fk_EscolaSede = varFk_EscolaSede
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.NumMinutosUmTempoLectivo_Unused = varNumMinutosUmTempoLectivo_Unused
        item.Activa = varActiva
        ' Clearing IsNew after the fields are set makes Save treat the record as existing, so it
        ' updates the row keyed by varPk_EscolaAgrupamento instead of inserting a new one.
        item.IsNew = False

        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region


#Region "Typed Columns"
    ''' <summary>
    ''' Each accessor returns a schema column by its position, which must match the order in which
    ''' GetTableSchema adds the columns. For example, index 4 is FK_Escola because it is the fifth
    ''' column added.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaAgrupamentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoEscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoEscolaMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property NomeEscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaSedeColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property NumMinutosUmTempoLectivo_UnusedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    ''' <summary>
    ''' Index 11 is Activa, the last column added, so a new column appended in GetTableSchema would
    ''' take index 12.
    ''' </summary>
    Public Shared ReadOnly Property ActivaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names used by the property getters and setters and by the HasValue
    ''' helpers. Each string must match the ColumnName given in GetTableSchema exactly as written
    ''' there.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        ''' <summary>
        ''' The field names use Pk_ and Fk_, while the stored strings keep the PK_ and FK_ spelling
        ''' of the schema.
        ''' </summary>
        Public Shared Pk_EscolaAgrupamento As String = "PK_EscolaAgrupamento"
        Public Shared CodigoEscola As String = "CodigoEscola"
        Public Shared CodigoEscolaMISI As String = "CodigoEscolaMISI"
        Public Shared NomeEscola As String = "NomeEscola"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Fk_EscolaSede As String = "FK_EscolaSede"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared NumMinutosUmTempoLectivo_Unused As String = "NumMinutosUmTempoLectivo_unused"
        Public Shared Activa As String = "Activa"
    End Structure
#End Region

End Class

End Namespace
