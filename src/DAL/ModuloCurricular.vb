' Maps one row of the dbo.C_ModuloCurricular table to an object by subclassing the SubSonic
' ActiveRecord base. A shared column schema is built once, registered with the "SubSonicProvider"
' data provider, and then reused by every instance, query and typed-column accessor. Each typed
' property reads and writes its value through GetColumnValue and SetColumnValue, keyed by the
' column-name strings in the Columns structure. Each nullable non-string column also gets a
' companion HasValue property, so callers can tell a stored NULL apart from the 0, False or
' 1900-01-01 that the main getter returns in that case. Shared Insert and Update helpers build a
' throwaway instance, fill every column and save it under the current user's name. Three query
' methods load child rows that point back at this row's key.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the C_ModuloCurricular table.
''' </summary>
<Serializable()> _
Public Class ModuloCurricular
    Inherits ActiveRecord(Of ModuloCurricular)
#Region " .ctors and Default Settings "
    ''' <summary>
    ''' Creates a blank record meant for insertion. The schema is built first so that the
    ''' default-setting and new-marking steps that follow have column definitions to work against.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Creates a blank record that skips SetDefaults. When useDatabaseDefaults is True it calls
    ''' ForceDefaults instead, which applies the column defaults such as the "(getdate())" setting
    ''' on CreatedOn and ModifiedOn. When it is False, no defaults step runs at all. In both cases
    ''' the record is still marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wraps the base-class SetDefaults so the keyed and parameter constructors share one defaults
    ''' step. It always runs after SetSQLProps.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()

    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key after the defaults step. Any column the load supplies
    ''' replaces the default that was set just before it.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching one column to a value. columnName should be one of the strings in
    ''' the Columns structure so that it resolves against the schema built here.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region " Schema and Query Accessor  "
    ''' <summary>
    ''' Entry point that every constructor and the Schema property use to make sure the shared table
    ''' schema exists. The actual work, and its guard against building the schema twice, is in
    ''' GetTableSchema.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Lazily builds the schema on first access. Shared callers such as CreateQuery and the typed
    ''' column accessors can therefore be used before any instance has been constructed.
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
    ''' Builds the column list in a fixed order. The typed column accessors further down look
    ''' columns up by position, so the order of the Columns.Add calls is part of the contract.
    ''' Moving any add would silently change which column an accessor such as CreatedOnColumn
    ''' returns.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' The guard makes repeated calls cheap and keeps a second schema object from being
        ' registered with the provider.
        If (Not IsSchemaInitialized) Then
            '	Schema declaration
            Dim tableSchema As TableSchema.Table = New TableSchema.Table("C_ModuloCurricular", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' A fresh collection is needed before any column can be added below.
            tableSchema.Columns = New TableSchema.TableColumnCollection()
            ' The schema name is set together with the table name so the provider qualifies the
            ' table as dbo.C_ModuloCurricular.
            tableSchema.SchemaName = "dbo"
            '	columns

            Dim colvarPk_ModuloCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            ' The column name is upper-case "PK_" here, and must match the
            ' Columns.Pk_ModuloCurricular string exactly for the property accessors to find it.
            colvarPk_ModuloCurricular.ColumnName = "PK_ModuloCurricular"
            colvarPk_ModuloCurricular.DataType = DbType.Int32
            colvarPk_ModuloCurricular.MaxLength = 0
            ' Marked auto-increment, so an inserted row gets its key from the database rather than
            ' from the value held in the property.
            colvarPk_ModuloCurricular.AutoIncrement = True
            colvarPk_ModuloCurricular.IsNullable = False
            colvarPk_ModuloCurricular.IsPrimaryKey = True
            colvarPk_ModuloCurricular.IsForeignKey = False
            colvarPk_ModuloCurricular.IsReadOnly = False

            tableSchema.Columns.Add(colvarPk_ModuloCurricular)

            Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            ' Nullable integer; in the object, NULL surfaces as 0 through the Numero property
            ' unless NumeroHasValue is checked.
            colvarNumero.ColumnName = "Numero"
            colvarNumero.DataType = DbType.Int32
            colvarNumero.MaxLength = 0
            colvarNumero.AutoIncrement = False
            colvarNumero.IsNullable = True
            colvarNumero.IsPrimaryKey = False
            colvarNumero.IsForeignKey = False
            colvarNumero.IsReadOnly = False

            tableSchema.Columns.Add(colvarNumero)

            Dim colvarCodigo As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarCodigo.ColumnName = "Codigo"
            ' AnsiString maps to a non-Unicode column. MaxLength 50 records the column width; a
            ' longer Codigo is not trimmed by any code here.
            colvarCodigo.DataType = DbType.AnsiString
            colvarCodigo.MaxLength = 50
            colvarCodigo.AutoIncrement = False
            colvarCodigo.IsNullable = True
            colvarCodigo.IsPrimaryKey = False
            colvarCodigo.IsForeignKey = False
            colvarCodigo.IsReadOnly = False

            tableSchema.Columns.Add(colvarCodigo)

            Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            ' Designacao allows up to 255 non-Unicode characters, wider than the other text
            ' columns.
            colvarDesignacao.MaxLength = 255
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False

            tableSchema.Columns.Add(colvarDesignacao)

            Dim colvarCargaHoraria As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarCargaHoraria.ColumnName = "CargaHoraria"
            ' Stored as a Double. A NULL load is reported as 0 by CargaHoraria, so 0 hours and
            ' "not set" look the same without CargaHorariaHasValue.
            colvarCargaHoraria.DataType = DbType.Double
            colvarCargaHoraria.MaxLength = 0
            colvarCargaHoraria.AutoIncrement = False
            colvarCargaHoraria.IsNullable = True
            colvarCargaHoraria.IsPrimaryKey = False
            colvarCargaHoraria.IsForeignKey = False
            colvarCargaHoraria.IsReadOnly = False

            tableSchema.Columns.Add(colvarCargaHoraria)

            Dim colvarNaoEditavel As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarNaoEditavel.ColumnName = "NaoEditavel"
            ' A nullable boolean; NULL reads back as False through NaoEditavel.
            colvarNaoEditavel.DataType = DbType.Boolean
            colvarNaoEditavel.MaxLength = 0
            colvarNaoEditavel.AutoIncrement = False
            colvarNaoEditavel.IsNullable = True
            colvarNaoEditavel.IsPrimaryKey = False
            colvarNaoEditavel.IsForeignKey = False
            colvarNaoEditavel.IsReadOnly = False

            tableSchema.Columns.Add(colvarNaoEditavel)

            Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            ' Declared with IsForeignKey False even though the name suggests a link. No navigation
            ' to a related record is generated from this column, and it is handled as a plain
            ' nullable integer.
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False

            tableSchema.Columns.Add(colvarFk_Escola)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            ' The default text is SQL Server syntax. It takes effect when ForceDefaults is used or
            ' when the database fills the column itself.
            colvarCreatedOn.DefaultSetting = "(getdate())"

            tableSchema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False

            tableSchema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            ' ModifiedOn is the only non-key column marked not nullable, which is why its
            ' property, unlike CreatedOn, has no HasValue companion and reads the value as a plain
            ' DateTime.
            colvarModifiedOn.IsNullable = False
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            colvarModifiedOn.DefaultSetting = "(getdate())"

            tableSchema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            tableSchema.Columns.Add(colvarModifiedBy)

            Dim colvarCodigoInterno As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarCodigoInterno.ColumnName = "CodigoInterno"
            colvarCodigoInterno.DataType = DbType.Int32
            colvarCodigoInterno.MaxLength = 0
            colvarCodigoInterno.AutoIncrement = False
            colvarCodigoInterno.IsNullable = True
            colvarCodigoInterno.IsPrimaryKey = False
            colvarCodigoInterno.IsForeignKey = False
            colvarCodigoInterno.IsReadOnly = False

            tableSchema.Columns.Add(colvarCodigoInterno)

            Dim colvarAnoLetivoDeInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarAnoLetivoDeInicio.ColumnName = "AnoLetivoDeInicio"
            colvarAnoLetivoDeInicio.DataType = DbType.Int32
            colvarAnoLetivoDeInicio.MaxLength = 0
            colvarAnoLetivoDeInicio.AutoIncrement = False
            colvarAnoLetivoDeInicio.IsNullable = True
            colvarAnoLetivoDeInicio.IsPrimaryKey = False
            colvarAnoLetivoDeInicio.IsForeignKey = False
            colvarAnoLetivoDeInicio.IsReadOnly = False

            tableSchema.Columns.Add(colvarAnoLetivoDeInicio)

            Dim colvarAnoLetivoDeTermo As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarAnoLetivoDeTermo.ColumnName = "AnoLetivoDeTermo"
            colvarAnoLetivoDeTermo.DataType = DbType.Int32
            colvarAnoLetivoDeTermo.MaxLength = 0
            colvarAnoLetivoDeTermo.AutoIncrement = False
            colvarAnoLetivoDeTermo.IsNullable = True
            colvarAnoLetivoDeTermo.IsPrimaryKey = False
            colvarAnoLetivoDeTermo.IsForeignKey = False
            colvarAnoLetivoDeTermo.IsReadOnly = False

            tableSchema.Columns.Add(colvarAnoLetivoDeTermo)

            Dim colvarUsarParaEfeitoDeMedia As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarUsarParaEfeitoDeMedia.ColumnName = "UsarParaEfeitoDeMedia"
            colvarUsarParaEfeitoDeMedia.DataType = DbType.Boolean
            colvarUsarParaEfeitoDeMedia.MaxLength = 0
            colvarUsarParaEfeitoDeMedia.AutoIncrement = False
            colvarUsarParaEfeitoDeMedia.IsNullable = True
            colvarUsarParaEfeitoDeMedia.IsPrimaryKey = False
            colvarUsarParaEfeitoDeMedia.IsForeignKey = False
            colvarUsarParaEfeitoDeMedia.IsReadOnly = False

            tableSchema.Columns.Add(colvarUsarParaEfeitoDeMedia)

            Dim colvarDoTipoUC As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarDoTipoUC.ColumnName = "DoTipoUC"
            colvarDoTipoUC.DataType = DbType.Boolean
            colvarDoTipoUC.MaxLength = 0
            colvarDoTipoUC.AutoIncrement = False
            colvarDoTipoUC.IsNullable = True
            colvarDoTipoUC.IsPrimaryKey = False
            colvarDoTipoUC.IsForeignKey = False
            colvarDoTipoUC.IsReadOnly = False

            tableSchema.Columns.Add(colvarDoTipoUC)

            Dim colvarPontosUC As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
            colvarPontosUC.ColumnName = "PontosUC"
            colvarPontosUC.DataType = DbType.Double
            colvarPontosUC.MaxLength = 0
            colvarPontosUC.AutoIncrement = False
            colvarPontosUC.IsNullable = True
            colvarPontosUC.IsPrimaryKey = False
            colvarPontosUC.IsForeignKey = False
            colvarPontosUC.IsReadOnly = False

            tableSchema.Columns.Add(colvarPontosUC)

            ' BaseSchema is assigned before the provider registration, so Schema returns the
            ' finished table even while the registration call runs.
            BaseSchema = tableSchema
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ModuloCurricular", tableSchema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query bound to this table. Going through Schema forces the schema to be built
    ''' first, so it is valid even if no instance exists yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region " Props "

    ''' <summary>
    ''' Primary key accessor. It reads the column as a non-nullable Integer, and the Update helper
    ''' sets it to pick which row to overwrite.
    ''' </summary>
    <XmlAttribute("Pk_ModuloCurricular")> _
    Public Property Pk_ModuloCurricular() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ModuloCurricular)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ModuloCurricular, value)
        End Set
    End Property

    <XmlAttribute("Numero")> _
    Public Property Numero() As Integer
        Get
            ' The nullable read lets the getter turn a NULL column into 0. For example, a row
            ' whose Numero is NULL returns 0, while a row holding 7 returns 7.
            Dim val As Nullable(Of Integer) = _
                GetColumnValue(Of Nullable(Of Integer))(Columns.Numero)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Writing any Integer, including 0, stores a real value. Only NumeroHasValue = False
            ' can put the column back to NULL.
            SetColumnValue(Columns.Numero, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property NumeroHasValue() As Boolean
        Get
            ' True when the column currently holds a value, even when that value is 0. This is
            ' what separates "stored 0" from "NULL" for Numero.
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Numero) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False clears the column to NULL. Setting True fills it with 0 only when it
            ' was NULL, and leaves an existing value alone. For example, with Numero = 12,
            ' assigning True keeps 12; with Numero NULL, assigning True stores 0. The same pattern
            ' is repeated for every HasValue setter below.
            Dim val As Nullable(Of Integer) = _
                    GetColumnValue(Of Nullable(Of Integer))(Columns.Numero)
            If Not value Then
                SetColumnValue(Columns.Numero, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Numero, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns have no HasValue companion. The getter returns whatever GetColumnValue yields
    ''' for the column, and a NULL column is not converted to an empty string here.
    ''' </summary>
    <XmlAttribute("Codigo")> _
    Public Property Codigo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Codigo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Codigo, value)
        End Set
    End Property

    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

    <XmlAttribute("CargaHoraria")> _
    Public Property CargaHoraria() As Double
        Get
            ' Same NULL-to-zero conversion as Numero. A NULL CargaHoraria reads as 0.0, and a
            ' stored 37.5 reads as 37.5.
            Dim val As Nullable(Of Double) = _
                GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.CargaHoraria, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property CargaHorariaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Double) = _
                    GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
            If Not value Then
                ' Writing Nothing stores NULL. The getter will then report 0 until a real value is
                ' assigned.
                SetColumnValue(Columns.CargaHoraria, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CargaHoraria, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NaoEditavel")> _
    Public Property NaoEditavel() As Boolean
        Get
            ' A NULL NaoEditavel reads as False, so code that only checks this property treats an
            ' unset flag as editable-false.
            Dim val As Nullable(Of Boolean) = _
                GetColumnValue(Of Nullable(Of Boolean))(Columns.NaoEditavel)
            If Not val.HasValue Then
                Return False
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.NaoEditavel, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property NaoEditavelHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Boolean))(Columns.NaoEditavel) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Boolean) = _
                    GetColumnValue(Of Nullable(Of Boolean))(Columns.NaoEditavel)
            If Not value Then
                SetColumnValue(Columns.NaoEditavel, Nothing)
            ElseIf value And Not val.HasValue Then
                ' The placeholder written for a previously NULL boolean is False, matching what
                ' the getter already returned for NULL.
                SetColumnValue(Columns.NaoEditavel, False)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A NULL FK_Escola reads as 0. Code that uses 0 as "no school" relies on this
            ' conversion and cannot tell it from a stored 0 without Fk_EscolaHasValue.
            Dim val As Nullable(Of Integer) = _
                GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property Fk_EscolaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = _
                    GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' A NULL CreatedOn is reported as 1900-01-01 instead of raising, so callers comparing
            ' dates should check CreatedOnHasValue first.
            Dim val As Nullable(Of DateTime) = _
                GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not val Is Nothing Then
                ' Returning the nullable value from a DateTime property converts it implicitly.
                ' This is only reached when it holds a value.
                Return val
            End If
            Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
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
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of DateTime) = _
                    GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                ' Mirrors the getter's placeholder: switching HasValue on for a NULL CreatedOn
                ' stores 1900-01-01 as a real value.
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Plain string read with no NULL handling; an unset CreatedBy comes back as whatever
            ' GetColumnValue returns for the column.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            ' Read as a non-nullable DateTime, consistent with the schema marking ModifiedOn as
            ' not nullable.
            Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            ' Plain string accessor, like CreatedBy; ModifiedBy has no HasValue companion.
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    <XmlAttribute("CodigoInterno")> _
    Public Property CodigoInterno() As Integer
        Get
            ' CodigoInterno follows the same NULL-to-0 rule as Numero.
            Dim val As Nullable(Of Integer) = _
                GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInterno)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.CodigoInterno, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property CodigoInternoHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInterno) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = _
                    GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInterno)
            If Not value Then
                SetColumnValue(Columns.CodigoInterno, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CodigoInterno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("AnoLetivoDeInicio")> _
    Public Property AnoLetivoDeInicio() As Integer
        Get
            ' A NULL AnoLetivoDeInicio reads as 0, not as a year value.
            Dim val As Nullable(Of Integer) = _
                GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeInicio)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLetivoDeInicio, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property AnoLetivoDeInicioHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeInicio) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = _
                    GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeInicio)
            If Not value Then
                SetColumnValue(Columns.AnoLetivoDeInicio, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.AnoLetivoDeInicio, 0)
            End If
        End Set
    End Property

    <XmlAttribute("AnoLetivoDeTermo")> _
    Public Property AnoLetivoDeTermo() As Integer
        Get
            ' A NULL AnoLetivoDeTermo reads as 0, not as a year value.
            Dim val As Nullable(Of Integer) = _
                GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeTermo)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLetivoDeTermo, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property AnoLetivoDeTermoHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeTermo) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = _
                    GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivoDeTermo)
            If Not value Then
                SetColumnValue(Columns.AnoLetivoDeTermo, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.AnoLetivoDeTermo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("UsarParaEfeitoDeMedia")> _
    Public Property UsarParaEfeitoDeMedia() As Boolean
        Get
            ' A NULL UsarParaEfeitoDeMedia reads as False.
            Dim val As Nullable(Of Boolean) = _
                GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarParaEfeitoDeMedia)
            If Not val.HasValue Then
                Return False
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.UsarParaEfeitoDeMedia, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property UsarParaEfeitoDeMediaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarParaEfeitoDeMedia) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Boolean) = _
                    GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarParaEfeitoDeMedia)
            If Not value Then
                SetColumnValue(Columns.UsarParaEfeitoDeMedia, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.UsarParaEfeitoDeMedia, False)
            End If
        End Set
    End Property

    <XmlAttribute("DoTipoUC")> _
    Public Property DoTipoUC() As Boolean
        Get
            ' A NULL DoTipoUC reads as False.
            Dim val As Nullable(Of Boolean) = _
                GetColumnValue(Of Nullable(Of Boolean))(Columns.DoTipoUC)
            If Not val.HasValue Then
                Return False
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.DoTipoUC, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property DoTipoUCHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Boolean))(Columns.DoTipoUC) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Boolean) = _
                    GetColumnValue(Of Nullable(Of Boolean))(Columns.DoTipoUC)
            If Not value Then
                SetColumnValue(Columns.DoTipoUC, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.DoTipoUC, False)
            End If
        End Set
    End Property

    <XmlAttribute("PontosUC")> _
    Public Property PontosUC() As Double
        Get
            ' A NULL PontosUC reads as 0.0.
            Dim val As Nullable(Of Double) = _
                GetColumnValue(Of Nullable(Of Double))(Columns.PontosUC)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.PontosUC, value)
        End Set
    End Property

    <XmlIgnore()> _
   Public Property PontosUCHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Double))(Columns.PontosUC) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Double) = _
                    GetColumnValue(Of Nullable(Of Double))(Columns.PontosUC)
            If Not value Then
                SetColumnValue(Columns.PontosUC, Nothing)
            ElseIf value And Not val.HasValue Then
                ' For a previously NULL PontosUC, turning HasValue on stores 0.
                SetColumnValue(Columns.PontosUC, 0)
            End If
        End Set
    End Property

#End Region

#Region " ForeignKey Properties "


    ''' <summary>
    ''' Runs a fresh query on every call, with no caching. It returns ModuloDisciplina rows whose
    ''' Fk_ModuloCurricular equals this record's key. Call it only after the row has a key, for
    ''' example after a save or a load.
    ''' </summary>
    Public Function ModuloDisciplinaRecords() As ModuloDisciplinaCollection
        Dim coll As New ModuloDisciplinaCollection()
        Dim query As New Query(ModuloDisciplina.Schema)
        query.WHERE(ModuloDisciplina.Columns.Fk_ModuloCurricular, Pk_ModuloCurricular)
        ' LoadAndCloseReader fills the collection and closes the data reader, so the connection
        ' behind the query is not left open by this method.
        coll.LoadAndCloseReader(query.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Same pattern as ModuloDisciplinaRecords, but over DistribuicaoModulo rows linked through
    ''' their Fk_ModuloCurricular column.
    ''' </summary>
    Public Function DistribuicaoModuloRecords() As DistribuicaoModuloCollection
        Dim coll As New DistribuicaoModuloCollection()
        Dim query As New Query(DistribuicaoModulo.Schema)
        query.WHERE(DistribuicaoModulo.Columns.Fk_ModuloCurricular, Pk_ModuloCurricular)
        coll.LoadAndCloseReader(query.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Also returns DistribuicaoModulo rows, but matches this record's key against their
    ''' Precedencia column instead of Fk_ModuloCurricular. It yields the rows that name this record
    ''' as their precedence rather than as their owner.
    ''' </summary>
    Public Function DistribuicaoModuloRecordsFromModuloCurricular() As DistribuicaoModuloCollection
        Dim coll As New DistribuicaoModuloCollection()
        Dim query As New Query(DistribuicaoModulo.Schema)
        query.WHERE(DistribuicaoModulo.Columns.Precedencia, Pk_ModuloCurricular)
        coll.LoadAndCloseReader(query.ExecuteReader())
        Return coll
    End Function


#End Region

#Region " Typed Columns "

    Public Shared ReadOnly Property Pk_ModuloCurricularColumn() As TableSchema.TableColumn
        Get
            ' Position 0 is valid only because PK_ModuloCurricular is the first column added in
            ' GetTableSchema. Each accessor below depends on the same add order.
            Return Schema.Columns(0)
        End Get
    End Property


    Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
        Get
            ' Position 1 is Numero, the second column added.
            Return Schema.Columns(1)
        End Get
    End Property


    Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property


    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property


    Public Shared ReadOnly Property CargaHorariaColumn() As TableSchema.TableColumn
        Get
            ' Position 4 is CargaHoraria, the fifth column added.
            Return Schema.Columns(4)
        End Get
    End Property


    Public Shared ReadOnly Property NaoEditavelColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property


    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            ' Position 6 is FK_Escola, the seventh column added.
            Return Schema.Columns(6)
        End Get
    End Property


    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Position 7 is CreatedOn, the eighth column added.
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
            ' Position 9 is ModifiedOn, the tenth column added.
            Return Schema.Columns(9)
        End Get
    End Property


    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property


    Public Shared ReadOnly Property CodigoInternoColumn() As TableSchema.TableColumn
        Get
            ' Position 11 is CodigoInterno, the twelfth column added.
            Return Schema.Columns(11)
        End Get
    End Property


    Public Shared ReadOnly Property AnoLetivoDeInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property


    Public Shared ReadOnly Property AnoLetivoDeTermoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property


    Public Shared ReadOnly Property UsarParaEfeitoDeMediaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property


    Public Shared ReadOnly Property DoTipoUCColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property


    Public Shared ReadOnly Property PontosUCColumn() As TableSchema.TableColumn
        Get
            ' Position 16 is PontosUC, the seventeenth and last column added. A new column added
            ' at the end of GetTableSchema would take position 17.
            Return Schema.Columns(16)
        End Get
    End Property


#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Holds the column-name strings that every property accessor, the HasValue companions and the
    ''' query helpers pass to the base class. Each string must equal the ColumnName set in
    ''' GetTableSchema, or reads and writes will not find the column.
    ''' </summary>
    Public Structure Columns

        Dim x As Integer

        ''' <summary>
        ''' The string uses the database's upper-case "PK_" even though the property is spelled
        ''' Pk_ModuloCurricular.
        ''' </summary>
        Public Shared Pk_ModuloCurricular As String = "PK_ModuloCurricular"
        Public Shared Numero As String = "Numero"
        Public Shared Codigo As String = "Codigo"
        Public Shared Designacao As String = "Designacao"
        Public Shared CargaHoraria As String = "CargaHoraria"
        Public Shared NaoEditavel As String = "NaoEditavel"
        ''' <summary>
        ''' The string is "FK_Escola" in upper case, matching the schema rather than the Fk_Escola
        ''' property name.
        ''' </summary>
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared CodigoInterno As String = "CodigoInterno"
        Public Shared AnoLetivoDeInicio As String = "AnoLetivoDeInicio"
        Public Shared AnoLetivoDeTermo As String = "AnoLetivoDeTermo"
        Public Shared UsarParaEfeitoDeMedia As String = "UsarParaEfeitoDeMedia"
        Public Shared DoTipoUC As String = "DoTipoUC"
        Public Shared PontosUC As String = "PontosUC"

    End Structure
#End Region

#Region " Shared Query Helpers "

    ''' <summary>
    ''' Inserts a new row in one call. Because every parameter is a non-nullable value type or a
    ''' string, each nullable numeric, boolean and date column receives a real value. For example,
    ''' passing 0 for varFk_Escola stores 0 rather than NULL. No primary key parameter is taken,
    ''' since the key is auto-incremented.
    ''' </summary>
    Public Shared Sub Insert(ByVal varNumero As Integer, ByVal varCodigo As String, ByVal varDesignacao As String, ByVal varCargaHoraria As Double, ByVal varNaoEditavel As Boolean, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varCodigoInterno As Integer, ByVal varAnoLetivoDeInicio As Integer, ByVal varAnoLetivoDeTermo As Integer, ByVal varUsarParaEfeitoDeMedia As Boolean, ByVal varDoTipoUC As Boolean, ByVal varPontosUC As Double)
        ' The parameterless constructor applies defaults and marks the instance new, so the Save
        ' below inserts rather than updates.
        Dim item As New ModuloCurricular()

        item.Numero = varNumero

        item.Codigo = varCodigo

        item.Designacao = varDesignacao

        item.CargaHoraria = varCargaHoraria

        item.NaoEditavel = varNaoEditavel

        item.Fk_Escola = varFk_Escola

        ' The caller's date is stored as given. The "(getdate())" default does not apply when this
        ' helper supplies a value.
        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.CodigoInterno = varCodigoInterno

        item.AnoLetivoDeInicio = varAnoLetivoDeInicio

        item.AnoLetivoDeTermo = varAnoLetivoDeTermo

        item.UsarParaEfeitoDeMedia = varUsarParaEfeitoDeMedia

        item.DoTipoUC = varDoTipoUC

        item.PontosUC = varPontosUC

        ' Inside a web request the request user's name is passed to Save. Otherwise the current
        ' thread principal's name is used, so the helper also works outside a web context.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_ModuloCurricular with the values
    ''' given. No row is read first, so any column the caller does not mean to change must still be
    ''' passed with its current value. A NULL column also cannot be preserved, since each parameter
    ''' is a value type.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ModuloCurricular As Integer, ByVal varNumero As Integer, ByVal varCodigo As String, ByVal varDesignacao As String, ByVal varCargaHoraria As Double, ByVal varNaoEditavel As Boolean, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varCodigoInterno As Integer, ByVal varAnoLetivoDeInicio As Integer, ByVal varAnoLetivoDeTermo As Integer, ByVal varUsarParaEfeitoDeMedia As Boolean, ByVal varDoTipoUC As Boolean, ByVal varPontosUC As Double)
        Dim item As New ModuloCurricular()

        ' The key is assigned on a freshly constructed instance. The parameterless constructor
        ' marked it new, which the IsNew reset below undoes.
        item.Pk_ModuloCurricular = varPk_ModuloCurricular

        item.Numero = varNumero

        item.Codigo = varCodigo

        item.Designacao = varDesignacao

        item.CargaHoraria = varCargaHoraria

        item.NaoEditavel = varNaoEditavel

        item.Fk_Escola = varFk_Escola

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.CodigoInterno = varCodigoInterno

        item.AnoLetivoDeInicio = varAnoLetivoDeInicio

        item.AnoLetivoDeTermo = varAnoLetivoDeTermo

        item.UsarParaEfeitoDeMedia = varUsarParaEfeitoDeMedia

        item.DoTipoUC = varDoTipoUC

        item.PontosUC = varPontosUC

        ' Clearing IsNew makes Save treat the instance as an existing row keyed by the value set
        ' above, so it updates instead of inserting a duplicate.
        item.IsNew = False

        ' Same choice of user name as Insert: the web request user when a request is active,
        ' otherwise the thread principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Deep Save"

    Public Sub SetPKValues()
    End Sub

    ''' <summary>
    ''' Saves only this record through the parameterless Save. No related ModuloDisciplina or
    ''' DistribuicaoModulo rows are loaded or written here.
    ''' </summary>
    Public Sub DeepSave()
        Save()
    End Sub
#End Region
End Class
End Namespace
