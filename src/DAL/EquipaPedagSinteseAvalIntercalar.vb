' Maps one row of the dbo table M_EquipaPedagSinteseAvalIntercalar onto a SubSonic ActiveRecord,
' whose column values SubSonic loads and saves. The table schema is built once, shared by all
' instances and registered with the provider named "SubSonicProvider". Constructors, Schema and
' CreateQuery all reach that schema through SetSQLProps, so it exists before any column is
' touched. Typed properties read and write values by the names in the Columns structure. The
' XxxColumn properties fetch schema columns by position, so they depend on the order in which
' GetTableSchema adds them. Shared Insert and Update fill a fresh instance from every argument and
' save it under the current user's name.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
#Region "Table Struct"
<Serializable()> _
Public Class EquipaPedagSinteseAvalIntercalar
    Inherits SubSonic.ActiveRecord(Of EquipaPedagSinteseAvalIntercalar)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Builds an empty record for insertion. The schema must be set up before SetDefaults can apply
    ''' column defaults. MarkNew flags the record so that a later Save inserts a row rather than
    ''' updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Another new-record constructor. With True it calls ForceDefaults instead of SetDefaults.
    ''' With False no defaults are applied at all, so every column starts empty until it is
    ''' assigned. MarkNew still makes the next Save an insert.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    ''' <summary>
    ''' Applies SubSonic's column defaults. Every constructor calls it except the one taking
    ''' useDatabaseDefaults.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    ''' <summary>
    ''' Loads an existing row by its primary-key value. Defaults are applied first and then
    ''' overwritten by whatever LoadByKey reads. Unlike the new-record constructors, this one does
    ''' not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' Loads a row by matching a single column against a value. columnName is compared with the
    ''' database column names, which are the values held in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    ''' <summary>
    ''' Runs on every construction, but GetTableSchema does its work only while the schema is not
    ''' yet initialized. Later calls return without rebuilding anything.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Ensures the shared schema exists before returning it. Because of this, CreateQuery and the
    ''' XxxColumn properties work even before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property
    ''' <summary>
    ''' Declares the twelve columns of the table in a fixed order. Each Columns.Add call takes the
    ''' next index, from 0 for the primary key up to 11 for DeletedBy. The XxxColumn properties read
    ''' columns back by those indexes, so inserting or reordering columns here shifts what they
    ''' return.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("M_EquipaPedagSinteseAvalIntercalar", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The column collection starts empty, so the schema holds exactly the columns declared
            ' below.
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns
            Dim colvarPkEquipaPedagSinteseAvalIntercalar As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarPkEquipaPedagSinteseAvalIntercalar.ColumnName = "PK_EquipaPedagSinteseAvalIntercalar"
            colvarPkEquipaPedagSinteseAvalIntercalar.DataType = DbType.Int32
            colvarPkEquipaPedagSinteseAvalIntercalar.MaxLength = 0
            ' The database generates the key value, which is why Insert never sets
            ' Pk_EquipaPedagSinteseAvalIntercalar and only Update passes it in.
            colvarPkEquipaPedagSinteseAvalIntercalar.AutoIncrement = True
            colvarPkEquipaPedagSinteseAvalIntercalar.IsNullable = False
            colvarPkEquipaPedagSinteseAvalIntercalar.IsPrimaryKey = True
            colvarPkEquipaPedagSinteseAvalIntercalar.IsForeignKey = False
            colvarPkEquipaPedagSinteseAvalIntercalar.IsReadOnly = False
            tblSchema.Columns.Add(colvarPkEquipaPedagSinteseAvalIntercalar)
            Dim colvarFkEquipaPedagSinteseIntercalar As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFkEquipaPedagSinteseIntercalar.ColumnName = "FK_EquipaPedagSinteseIntercalar"
            colvarFkEquipaPedagSinteseIntercalar.DataType = DbType.Int32
            colvarFkEquipaPedagSinteseIntercalar.MaxLength = 0
            colvarFkEquipaPedagSinteseIntercalar.AutoIncrement = False
            ' This column is nullable in the schema. The typed property maps a database null to 0
            ' and exposes the null state through Fk_EquipaPedagSinteseIntercalarHasValue.
            ' IsForeignKey is False, so the schema records no relation to another table.
            colvarFkEquipaPedagSinteseIntercalar.IsNullable = True
            colvarFkEquipaPedagSinteseIntercalar.IsPrimaryKey = False
            colvarFkEquipaPedagSinteseIntercalar.IsForeignKey = False
            colvarFkEquipaPedagSinteseIntercalar.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkEquipaPedagSinteseIntercalar)
            Dim colvarFkAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFkAvaliacaoQualitativa.ColumnName = "FK_AvaliacaoQualitativa"
            colvarFkAvaliacaoQualitativa.DataType = DbType.Int32
            colvarFkAvaliacaoQualitativa.MaxLength = 0
            colvarFkAvaliacaoQualitativa.AutoIncrement = False
            colvarFkAvaliacaoQualitativa.IsNullable = True
            colvarFkAvaliacaoQualitativa.IsPrimaryKey = False
            colvarFkAvaliacaoQualitativa.IsForeignKey = False
            colvarFkAvaliacaoQualitativa.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkAvaliacaoQualitativa)
            Dim colvarDescrAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDescrAvaliacaoQualitativa.ColumnName = "DescrAvaliacaoQualitativa"
            colvarDescrAvaliacaoQualitativa.DataType = DbType.AnsiString
            ' This is a non-Unicode text column limited to 200 characters.
            ' DescrTipoAvaliacaoQualitativa is limited to 50, and the CreatedBy, ModifiedBy and
            ' DeletedBy name columns to 250.
            colvarDescrAvaliacaoQualitativa.MaxLength = 200
            colvarDescrAvaliacaoQualitativa.AutoIncrement = False
            colvarDescrAvaliacaoQualitativa.IsNullable = True
            colvarDescrAvaliacaoQualitativa.IsPrimaryKey = False
            colvarDescrAvaliacaoQualitativa.IsForeignKey = False
            colvarDescrAvaliacaoQualitativa.IsReadOnly = False
            tblSchema.Columns.Add(colvarDescrAvaliacaoQualitativa)
            Dim colvarFkTipoAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFkTipoAvaliacaoQualitativa.ColumnName = "FK_TipoAvaliacaoQualitativa"
            colvarFkTipoAvaliacaoQualitativa.DataType = DbType.Int32
            colvarFkTipoAvaliacaoQualitativa.MaxLength = 0
            colvarFkTipoAvaliacaoQualitativa.AutoIncrement = False
            colvarFkTipoAvaliacaoQualitativa.IsNullable = True
            colvarFkTipoAvaliacaoQualitativa.IsPrimaryKey = False
            colvarFkTipoAvaliacaoQualitativa.IsForeignKey = False
            colvarFkTipoAvaliacaoQualitativa.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkTipoAvaliacaoQualitativa)
            Dim colvarDescrTipoAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDescrTipoAvaliacaoQualitativa.ColumnName = "DescrTipoAvaliacaoQualitativa"
            colvarDescrTipoAvaliacaoQualitativa.DataType = DbType.AnsiString
            colvarDescrTipoAvaliacaoQualitativa.MaxLength = 50
            colvarDescrTipoAvaliacaoQualitativa.AutoIncrement = False
            colvarDescrTipoAvaliacaoQualitativa.IsNullable = True
            colvarDescrTipoAvaliacaoQualitativa.IsPrimaryKey = False
            colvarDescrTipoAvaliacaoQualitativa.IsForeignKey = False
            colvarDescrTipoAvaliacaoQualitativa.IsReadOnly = False
            tblSchema.Columns.Add(colvarDescrTipoAvaliacaoQualitativa)
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            ' CreatedOn, ModifiedOn and DeletedOn are nullable DateTime columns. Their properties
            ' substitute a fixed sentinel Date, built inside each getter, when the value is null.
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
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarModifiedBy)
            Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            tblSchema.Columns.Add(colvarDeletedOn)
            Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarDeletedBy)
            ' From this point Schema returns the stored table instead of triggering another build.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagSinteseAvalIntercalar", tblSchema)
        End If
    End Sub
#End Region
#Region "Query Accessor"
    ''' <summary>
    ''' Starts a SubSonic Query on this table. Going through Schema guarantees the schema is built
    ''' first.
    ''' </summary>
    Public Shared Function CreateQuery() As SubSonic.Query
        Return New SubSonic.Query(Schema)
    End Function
#End Region
#Region "Props"
    ''' <summary>
    ''' XML serialization writes each mapped column as an attribute with these names. The HasValue
    ''' helpers are left out by XmlIgnore.
    ''' </summary>
    <XmlAttribute("Pk_EquipaPedagSinteseAvalIntercalar")> _
    Public Property Pk_EquipaPedagSinteseAvalIntercalar As Integer
        Get
            ' Read as a plain Integer because the primary-key column is declared non-nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagSinteseAvalIntercalar)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquipaPedagSinteseAvalIntercalar, value)
        End Set
    End Property
    ''' <summary>
    ''' For nullable integer columns the getter returns 0 when the database value is null, so 0
    ''' cannot distinguish a null from a stored 0. The matching HasValue property tells them apart.
    ''' The setter always stores the given Integer and never writes null.
    ''' </summary>
    <XmlAttribute("Fk_EquipaPedagSinteseIntercalar")> _
    Public Property Fk_EquipaPedagSinteseIntercalar As Integer
        Get
            Dim varReturn As Integer = 0
            ' Nothing here means a database null. The check comes before the assignment because
            ' converting a null Nullable to Integer would throw.
            Dim fieldValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagSinteseIntercalar)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_EquipaPedagSinteseIntercalar, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_EquipaPedagSinteseIntercalarHasValue() As Boolean
        Get
            ' True exactly when the column holds a non-null value, including a stored 0.
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagSinteseIntercalar).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False writes null. Setting True writes 0 only when the column is currently
            ' null and otherwise leaves the value alone. For example, with a stored 7, True keeps
            ' 7 and False clears it; with a null, True stores 0.
            Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EquipaPedagSinteseIntercalar)
            If Not value Then
                SetColumnValue(Columns.Fk_EquipaPedagSinteseIntercalar, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_EquipaPedagSinteseIntercalar, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same null-to-0 mapping as Fk_EquipaPedagSinteseIntercalar;
    ''' Fk_AvaliacaoQualitativaHasValue detects the null.
    ''' </summary>
    <XmlAttribute("Fk_AvaliacaoQualitativa")> _
    Public Property Fk_AvaliacaoQualitativa As Integer
        Get
            Dim varReturn As Integer = 0
            Dim fieldValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_AvaliacaoQualitativa, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_AvaliacaoQualitativaHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Follows the same rules as the other HasValue setters. False clears the column to
            ' null, and True seeds 0 only if the value is currently null.
            Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa)
            If Not value Then
                SetColumnValue(Columns.Fk_AvaliacaoQualitativa, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_AvaliacaoQualitativa, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Strings pass straight through GetColumnValue and SetColumnValue with no substitution for
    ''' null, unlike the numeric and date columns.
    ''' </summary>
    <XmlAttribute("DescrAvaliacaoQualitativa")> _
    Public Property DescrAvaliacaoQualitativa As String
        Get
            Return GetColumnValue(Of String)(Columns.DescrAvaliacaoQualitativa)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DescrAvaliacaoQualitativa, value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-to-0 mapping. Fk_TipoAvaliacaoQualitativaHasValue is needed when a null
    ''' must be told apart from 0.
    ''' </summary>
    <XmlAttribute("Fk_TipoAvaliacaoQualitativa")> _
    Public Property Fk_TipoAvaliacaoQualitativa As Integer
        Get
            Dim varReturn As Integer = 0
            Dim fieldValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_TipoAvaliacaoQualitativaHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null. True seeds 0 only when the column is null, so an
            ' existing value is kept.
            Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa)
            If Not value Then
                SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, 0)
            End If
        End Set
    End Property
    <XmlAttribute("DescrTipoAvaliacaoQualitativa")> _
    Public Property DescrTipoAvaliacaoQualitativa As String
        Get
            Return GetColumnValue(Of String)(Columns.DescrTipoAvaliacaoQualitativa)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DescrTipoAvaliacaoQualitativa, value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the integer pattern, but a null becomes the sentinel date built on the next line. A
    ''' stored value equal to that sentinel reads the same as a null, so CreatedOnHasValue is what
    ''' tells them apart.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As Date
        Get
            Dim varReturn As Date = New Date(1900, 1, 1)
            Dim fieldValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null column stores the same sentinel date the getter returns for
            ' null. CreatedOn therefore reads unchanged while CreatedOnHasValue turns True.
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same sentinel-for-null rule as CreatedOn; ModifiedOnHasValue tells a real null
    ''' apart.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As Date
        Get
            Dim varReturn As Date = New Date(1900, 1, 1)
            Dim fieldValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears ModifiedOn. True stores the sentinel date only when the column is null.
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same sentinel-for-null rule; DeletedOnHasValue tells whether DeletedOn is
    ''' actually null.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn As Date
        Get
            Dim varReturn As Date = New Date(1900, 1, 1)
            Dim fieldValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn)
            If Not fieldValue Is Nothing Then
                varReturn = fieldValue
            End If
            Return varReturn
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears DeletedOn. True stores the sentinel date only when the column is null.
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property
#End Region
#Region "Inserts and Updates"
    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_EquipaPedagSinteseIntercalar As Integer, _
    ByVal varFk_AvaliacaoQualitativa As Integer, _
    ByVal varDescrAvaliacaoQualitativa As String, _
    ByVal varFk_TipoAvaliacaoQualitativa As Integer, _
    ByVal varDescrTipoAvaliacaoQualitativa As String, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String, _
    ByVal varDeletedOn As DateTime, _
    ByVal varDeletedBy As String)
        ' The constructor marks this instance as new, so Save below inserts a row and leaves the
        ' primary key to the database. Every column is assigned, so the nullable integer and date
        ' columns receive the passed values, such as 0, rather than null.
        Dim item As New EquipaPedagSinteseAvalIntercalar
        item.Fk_EquipaPedagSinteseIntercalar = varFk_EquipaPedagSinteseIntercalar
        item.Fk_AvaliacaoQualitativa = varFk_AvaliacaoQualitativa
        item.DescrAvaliacaoQualitativa = varDescrAvaliacaoQualitativa
        item.Fk_TipoAvaliacaoQualitativa = varFk_TipoAvaliacaoQualitativa
        item.DescrTipoAvaliacaoQualitativa = varDescrTipoAvaliacaoQualitativa
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' When an HttpContext exists, the user name handed to Save comes from the web request's
        ' user. Otherwise it comes from the thread's current principal, so the method also works
        ' outside a web request.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EquipaPedagSinteseAvalIntercalar As Integer, _
    ByVal varFk_EquipaPedagSinteseIntercalar As Integer, _
    ByVal varFk_AvaliacaoQualitativa As Integer, _
    ByVal varDescrAvaliacaoQualitativa As String, _
    ByVal varFk_TipoAvaliacaoQualitativa As Integer, _
    ByVal varDescrTipoAvaliacaoQualitativa As String, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String, _
    ByVal varDeletedOn As DateTime, _
    ByVal varDeletedBy As String)
        ' Builds a fresh instance instead of loading the row. Every column, including the audit
        ' fields, is overwritten with the arguments, and current values are never read first.
        Dim item As New EquipaPedagSinteseAvalIntercalar
        item.Pk_EquipaPedagSinteseAvalIntercalar = varPk_EquipaPedagSinteseAvalIntercalar
        item.Fk_EquipaPedagSinteseIntercalar = varFk_EquipaPedagSinteseIntercalar
        item.Fk_AvaliacaoQualitativa = varFk_AvaliacaoQualitativa
        item.DescrAvaliacaoQualitativa = varDescrAvaliacaoQualitativa
        item.Fk_TipoAvaliacaoQualitativa = varFk_TipoAvaliacaoQualitativa
        item.DescrTipoAvaliacaoQualitativa = varDescrTipoAvaliacaoQualitativa
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' Clearing IsNew makes Save update the row identified by the assigned primary key. Without
        ' it, the MarkNew call in the constructor would make Save insert a new row.
        item.IsNew = False
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Each of these properties returns the schema column at a fixed index that matches the Add
    ''' order in GetTableSchema; here it is 0, the primary key. Going through Schema builds the
    ''' schema on demand.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EquipaPedagSinteseAvalIntercalarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_EquipaPedagSinteseIntercalarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_AvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    Public Shared ReadOnly Property DescrAvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_TipoAvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    Public Shared ReadOnly Property DescrTipoAvaliacaoQualitativaColumn() As TableSchema.TableColumn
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
            ' Index 11 is the last column added, DeletedBy.
            Return Schema.Columns(11)
        End Get
    End Property

    ''' <summary>
    ''' These are the database column names, used by the typed properties with GetColumnValue and
    ''' SetColumnValue and accepted by the name-based constructor. The values keep the PK_ and FK_
    ''' capitalization of the schema, even where the member names use Pk_ and Fk_.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        Public Shared Pk_EquipaPedagSinteseAvalIntercalar As String = "PK_EquipaPedagSinteseAvalIntercalar"
        Public Shared Fk_EquipaPedagSinteseIntercalar As String = "FK_EquipaPedagSinteseIntercalar"
        Public Shared Fk_AvaliacaoQualitativa As String = "FK_AvaliacaoQualitativa"
        Public Shared DescrAvaliacaoQualitativa As String = "DescrAvaliacaoQualitativa"
        Public Shared Fk_TipoAvaliacaoQualitativa As String = "FK_TipoAvaliacaoQualitativa"
        Public Shared DescrTipoAvaliacaoQualitativa As String = "DescrTipoAvaliacaoQualitativa"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region

End Class
#End Region
End Namespace
