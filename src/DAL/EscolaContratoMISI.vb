' Maps one row of the dbo.D_EscolaContratoMISI table to a SubSonic ActiveRecord holding a school
' key, a contract number and four audit columns. The column metadata is built once per type in
' GetTableSchema, kept as the shared BaseSchema and registered with the SubSonicProvider, and the
' constructors, CreateQuery and the typed column accessors all reach it through Schema. Instance
' properties read and write values by the database names in Columns, turning null numbers and
' dates into fixed defaults with HasValue companions. The shared Insert and Update methods build a
' record from plain arguments and save it under the current user's name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
'''<summary>
''' This is an ActiveRecord class which wraps the D_EscolaContratoMISI table.
'''</summary>
<Serializable()> _
Public Class EscolaContratoMISI
    Inherits ActiveRecord(Of EscolaContratoMISI)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a blank record for a new row: the shared schema is ensured before anything touches
    ''' columns, class defaults come next, and MarkNew comes last so that a later Save treats the
    ''' record as one to insert.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor this skips InitSetDefaults: with True, ForceDefaults
    ''' runs in its place, and with False no defaults are applied here at all, leaving each column
    ''' as the base class starts it. The record is marked new either way.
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
    ''' Loads an existing row by its primary key value; defaults are set before LoadByKey so that
    ''' the values read from the row replace them.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row where the named column equals columnValue; the name is a database column name
    ''' as held in Columns, for example FK_Escola or Contrato.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first read while BaseSchema is still empty, so CreateQuery and the
    ''' typed column properties work even before any record has been constructed.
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
    ''' The order of the Add calls below is the index order the Typed Columns properties rely on, so
    ''' inserting, removing or reordering a column here shifts what Pk_EscolaContratoMISIColumn
    ''' through ModifiedByColumn return unless those indices change with it.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_EscolaContratoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EscolaContratoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Identity key, auto-incremented and non-nullable: Insert leaves it for the database
            ' to generate, while Update needs it to name the row to overwrite.
            colvarPk_EscolaContratoMISI.ColumnName = "PK_EscolaContratoMISI"
            colvarPk_EscolaContratoMISI.DataType = DbType.Int32
            colvarPk_EscolaContratoMISI.MaxLength = 0
            colvarPk_EscolaContratoMISI.AutoIncrement = True
            colvarPk_EscolaContratoMISI.IsNullable = False
            colvarPk_EscolaContratoMISI.IsPrimaryKey = True
            colvarPk_EscolaContratoMISI.IsForeignKey = False
            colvarPk_EscolaContratoMISI.IsReadOnly = False
            schema.Columns.Add(colvarPk_EscolaContratoMISI)

            Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Nullable in the table; the Fk_Escola property reports null as 0 and
            ' Fk_EscolaHasValue exposes the difference.
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schema.Columns.Add(colvarFk_Escola)

            Dim colvarContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarContrato.ColumnName = "Contrato"
            colvarContrato.DataType = DbType.Int32
            colvarContrato.MaxLength = 0
            colvarContrato.AutoIncrement = False
            colvarContrato.IsNullable = True
            colvarContrato.IsPrimaryKey = False
            colvarContrato.IsForeignKey = False
            colvarContrato.IsReadOnly = False
            schema.Columns.Add(colvarContrato)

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
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            ' BaseSchema is assigned only after all seven columns have been added, so a caller
            ' reading Schema afterwards gets the complete column list.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_EscolaContratoMISI", schema)

        End If
    End Sub

    ''' <summary>
    ''' Returns a new Query on each call, so conditions added to one query do not carry into the
    ''' next.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_EscolaContratoMISI")> _
    Public Property Pk_EscolaContratoMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EscolaContratoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EscolaContratoMISI, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' Null reads as 0, so a stored 0 and a missing school look the same here: a row loaded
            ' with FK_Escola NULL gives Fk_Escola = 0 and Fk_EscolaHasValue = False. Through the
            ' XmlAttribute a null column is therefore written as 0, and reading that XML back
            ' stores a real 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing, 0, GetColumnValue(Of Integer?)(Columns.Fk_Escola))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            Return (GetColumnValue(Of Integer?)(Columns.Fk_Escola) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            ' False stores null; True only fills a null column with 0 and otherwise keeps the
            ' value. Example: with FK_Escola = 7, setting True keeps 7, while setting False and
            ' then True leaves 0.
            If value = False Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Contrato")> _
    Public Property Contrato() As Integer
        Get
            ' Same null-to-0 rule as Fk_Escola; ContratoHasValue tells a null contract apart from
            ' contract 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Contrato) Is Nothing, 0, GetColumnValue(Of Integer?)(Columns.Contrato))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Contrato, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ContratoHasValue() As Boolean
        Get
            Return (GetColumnValue(Of Integer?)(Columns.Contrato) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                SetColumnValue(Columns.Contrato, Nothing)
            ElseIf value And GetColumnValue(Of Integer?)(Columns.Contrato) Is Nothing Then
                SetColumnValue(Columns.Contrato, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' A null CreatedOn reads as 1 January 1900, the same date that CreatedOnHasValue =
            ' True writes into a null column, so that date can mean either a stored value or a
            ' filled-in null.
            Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of DateTime?)(Columns.CreatedOn))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of DateTime?)(Columns.CreatedOn) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column; True puts 1900-01-01 into it only when it is null, so a
            ' record whose CreatedOn already holds a real date keeps that date.
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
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
            Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of DateTime?)(Columns.ModifiedOn))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of DateTime?)(Columns.ModifiedOn) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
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

#End Region

#Region "ForeignKey Properties"


#End Region

#Region "Object Data Source support"

    ''' <summary>
    ''' Adds a row from plain values. The record comes from the parameterless constructor and is
    ''' therefore marked new, and the key is left unset for the database to generate. Because the
    ''' arguments for the nullable integer and date columns are value types, this method always
    ''' writes values to them and cannot store null.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varContrato As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EscolaContratoMISI()

        item.Fk_Escola = varFk_Escola

        item.Contrato = varContrato

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Inside an ASP.NET request the request user's name is passed to Save; without a current
        ' HttpContext, such as in a service or a test, the thread's principal supplies it.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites an existing row by key without reading it first: every column, including
    ''' CreatedOn and CreatedBy, takes the value passed here, replacing whatever was stored.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EscolaContratoMISI As Integer, ByVal varFk_Escola As Integer, ByVal varContrato As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EscolaContratoMISI()

        item.Pk_EscolaContratoMISI = varPk_EscolaContratoMISI

        item.Fk_Escola = varFk_Escola

        item.Contrato = varContrato

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' The constructor marked the record new; clearing the flag makes Save update the row with
        ' varPk_EscolaContratoMISI instead of inserting another row.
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
    ''' Index 0 holds because the key is the first column added in GetTableSchema; indices 1 to 6
    ''' below follow the same add order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaContratoMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property ContratoColumn() As TableSchema.TableColumn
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

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Database column names used by the properties to look up values; each string must equal a
    ''' ColumnName set in GetTableSchema. The key and school entries keep the database spelling PK_
    ''' and FK_, while the property names use Pk_ and Fk_.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' Visual Basic requires a structure to declare at least one instance field; every other
        ''' member of this structure is shared.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_EscolaContratoMISI As String = "PK_EscolaContratoMISI"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Contrato As String = "Contrato"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region
End Class
End Namespace
