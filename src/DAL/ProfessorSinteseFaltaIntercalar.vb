' Maps rows of the dbo.P_ProfessorSinteseFaltaIntercalar table to SubSonic ActiveRecord objects. A
' row has an auto-increment integer key, two nullable integer references, day and hour totals
' stored as doubles, and created, modified and deleted audit stamps. Every constructor first
' builds or reuses one shared table schema, then either applies defaults and marks the object new
' or loads an existing row by key or by a column value. Properties read and write values through
' the inherited column store using the names in the Columns structure, while the Typed Columns
' accessors reach the same schema by position. The shared Insert and Update helpers fill every
' column from their arguments and save under the current web or thread user name.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' A class which represents the P_ProfessorSinteseFaltaIntercalar table.
''' </summary>
<System.Serializable()> _
Public Class [ProfessorSinteseFaltaIntercalar]
    Inherits ActiveRecord(Of [ProfessorSinteseFaltaIntercalar])

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates an unsaved record: it builds the shared schema, applies SetDefaults, then marks the
    ''' object new so that a later Save inserts rather than updates.
    ''' </summary>
    Public Sub New()

        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub


    ''' <summary>
    ''' Variant of the default constructor that skips SetDefaults. With True it calls ForceDefaults
    ''' instead; with False no defaults are applied at all. In both cases the object is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wrapper around the inherited SetDefaults, shared by the default constructor and both loading
    ''' constructors.
    ''' </summary>
    Private Sub InitSetDefaults()

        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID. keyID is typed Object, but the key column is
    ''' declared Int32, so an Integer such as 42 is the matching argument.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)

        SetSQLProps()
        InitSetDefaults()
        ' Any handling of a key that matches no row comes from LoadByKey; this constructor adds no
        ' check of its own.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any single column. Pass a name from the Columns structure, such as
    ''' Columns.Fk_TipoFalta, so that the string equals a ColumnName declared in GetTableSchema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)

        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared entry point that each constructor and the Schema getter call before any column is
    ''' touched. It only delegates to GetTableSchema, whose guard makes repeat calls cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()

        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Shared, lazily built schema read by CreateQuery and by every Typed Columns accessor, so
    ''' those work before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table

        Get
            ' A shared member may be the first thing to touch the class, before any constructor
            ' has run; building the schema here keeps Schema from returning Nothing.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Builds the table description once, behind the IsSchemaInitialized guard. It adds eleven
    ''' columns in a fixed order and registers the result both as the inherited BaseSchema and with
    ''' the provider named SubSonicProvider.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        ' Without this guard, each constructor would rebuild all the columns and add the schema to
        ' the provider again.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("P_ProfessorSinteseFaltaIntercalar", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            ' The provider name SubSonicProvider used when creating the table must be the same as
            ' the one AddSchema uses below, and must name a configured provider.
            schemaTable.SchemaName = "dbo"
            'columns
            Dim colvarPkProfessorSinteseFaltaIntercalar As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarPkProfessorSinteseFaltaIntercalar.ColumnName = "PK_ProfessorSinteseFaltaIntercalar"
            colvarPkProfessorSinteseFaltaIntercalar.DataType = DbType.Int32
            colvarPkProfessorSinteseFaltaIntercalar.MaxLength = 0
            ' The key is generated by the database, is non-nullable and is the only primary key.
            ' Unlike the other value columns, its property reads it as a plain Integer.
            colvarPkProfessorSinteseFaltaIntercalar.AutoIncrement = true
            colvarPkProfessorSinteseFaltaIntercalar.IsNullable = false
            colvarPkProfessorSinteseFaltaIntercalar.IsPrimaryKey = true
            colvarPkProfessorSinteseFaltaIntercalar.IsForeignKey = false
            colvarPkProfessorSinteseFaltaIntercalar.IsReadOnly = false
            schemaTable.Columns.Add(colvarPkProfessorSinteseFaltaIntercalar)
            
            ' Both integer reference columns are nullable and declare IsForeignKey false, so this
            ' schema records no relationship to any other table.
            Dim colvarFkProfessorSinteseIntercalar As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorSinteseIntercalar.ColumnName = "FK_ProfessorSinteseIntercalar"
            colvarFkProfessorSinteseIntercalar.DataType = DbType.Int32
            colvarFkProfessorSinteseIntercalar.MaxLength = 0
            colvarFkProfessorSinteseIntercalar.AutoIncrement = false
            colvarFkProfessorSinteseIntercalar.IsNullable = true
            colvarFkProfessorSinteseIntercalar.IsPrimaryKey = false
            colvarFkProfessorSinteseIntercalar.IsForeignKey = false
            colvarFkProfessorSinteseIntercalar.IsReadOnly = false
            schemaTable.Columns.Add(colvarFkProfessorSinteseIntercalar)
            
            Dim colvarFkTipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkTipoFalta.ColumnName = "FK_TipoFalta"
            colvarFkTipoFalta.DataType = DbType.Int32
            colvarFkTipoFalta.MaxLength = 0
            colvarFkTipoFalta.AutoIncrement = false
            colvarFkTipoFalta.IsNullable = true
            colvarFkTipoFalta.IsPrimaryKey = false
            colvarFkTipoFalta.IsForeignKey = false
            colvarFkTipoFalta.IsReadOnly = false
            schemaTable.Columns.Add(colvarFkTipoFalta)
            
            ' The totals are Double, so fractional amounts such as 1.5 days or 7.5 hours fit. Both
            ' totals are nullable.
            Dim colvarTotalDias As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarTotalDias.ColumnName = "TotalDias"
            colvarTotalDias.DataType = DbType.Double
            colvarTotalDias.MaxLength = 0
            colvarTotalDias.AutoIncrement = false
            colvarTotalDias.IsNullable = true
            colvarTotalDias.IsPrimaryKey = false
            colvarTotalDias.IsForeignKey = false
            colvarTotalDias.IsReadOnly = false
            schemaTable.Columns.Add(colvarTotalDias)
            
            Dim colvarTotalHoras As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarTotalHoras.ColumnName = "TotalHoras"
            colvarTotalHoras.DataType = DbType.Double
            colvarTotalHoras.MaxLength = 0
            colvarTotalHoras.AutoIncrement = false
            colvarTotalHoras.IsNullable = true
            colvarTotalHoras.IsPrimaryKey = false
            colvarTotalHoras.IsForeignKey = false
            colvarTotalHoras.IsReadOnly = false
            schemaTable.Columns.Add(colvarTotalHoras)
            
            ' Audit columns come in On/By pairs: a nullable DateTime stamp and a nullable
            ' AnsiString name of at most 250 characters.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = false
            colvarCreatedOn.IsNullable = true
            colvarCreatedOn.IsPrimaryKey = false
            colvarCreatedOn.IsForeignKey = false
            colvarCreatedOn.IsReadOnly = false
            schemaTable.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 250
            colvarCreatedBy.AutoIncrement = false
            colvarCreatedBy.IsNullable = true
            colvarCreatedBy.IsPrimaryKey = false
            colvarCreatedBy.IsForeignKey = false
            colvarCreatedBy.IsReadOnly = false
            schemaTable.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = false
            colvarModifiedOn.IsNullable = true
            colvarModifiedOn.IsPrimaryKey = false
            colvarModifiedOn.IsForeignKey = false
            colvarModifiedOn.IsReadOnly = false
            schemaTable.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = false
            colvarModifiedBy.IsNullable = true
            colvarModifiedBy.IsPrimaryKey = false
            colvarModifiedBy.IsForeignKey = false
            colvarModifiedBy.IsReadOnly = false
            schemaTable.Columns.Add(colvarModifiedBy)
            
            Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = false
            colvarDeletedOn.IsNullable = true
            colvarDeletedOn.IsPrimaryKey = false
            colvarDeletedOn.IsForeignKey = false
            colvarDeletedOn.IsReadOnly = false
            schemaTable.Columns.Add(colvarDeletedOn)
            
            Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = false
            colvarDeletedBy.IsNullable = true
            colvarDeletedBy.IsPrimaryKey = false
            colvarDeletedBy.IsForeignKey = false
            colvarDeletedBy.IsReadOnly = false
            schemaTable.Columns.Add(colvarDeletedBy)
            
            ' The Schema getter tests BaseSchema for Nothing, so once this is assigned it stops
            ' calling SetSQLProps.
            BaseSchema = schemaTable
            'add this schema to the provider.
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSinteseFaltaIntercalar",schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns a SubSonic Query bound to this table's schema. Going through Schema triggers the
    ''' lazy schema build when needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' Primary key property, serialized as an XML attribute. A new record has no database-assigned
    ''' key until it has been saved.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorSinteseFaltaIntercalar")> _
    Public Property Pk_ProfessorSinteseFaltaIntercalar() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSinteseFaltaIntercalar)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfessorSinteseFaltaIntercalar, value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer column exposed as a plain Integer. A null column reads as 0, so a stored 0
    ''' and a null look the same here; Fk_ProfessorSinteseIntercalarHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorSinteseIntercalar")> _
    Public Property Fk_ProfessorSinteseIntercalar() As Integer
        Get
            Dim varReturn As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSinteseIntercalar)
            ' The value is read as Nullable so that a null column can be detected and mapped to 0
            ' instead of being read as a plain Integer.
            If varReturn Is Nothing Then Return 0 Else Return varReturn.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorSinteseIntercalar, value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for the column, excluded from XML serialization, so serialized output carries only
    ''' the value property, where null shows as 0. Reading returns False only when the column is
    ''' null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_ProfessorSinteseIntercalarHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSinteseIntercalar) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read before any write so that the True branch can leave an
            ' existing non-null value unchanged.
            Dim oValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSinteseIntercalar)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorSinteseIntercalar, Nothing)
            Else
                ' value is already True in this branch, so only the null check decides. For
                ' example, null becomes 0, while an existing 12 stays 12. Writing False always
                ' sets the column to null.
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.Fk_ProfessorSinteseIntercalar, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as Fk_ProfessorSinteseIntercalar: null reads as 0, and Fk_TipoFaltaHasValue below
    ''' reports and controls the null state.
    ''' </summary>
    <XmlAttribute("Fk_TipoFalta")> _
    Public Property Fk_TipoFalta() As Integer
        Get
            Dim varReturn As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If varReturn Is Nothing Then Return 0 Else Return varReturn.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoFalta, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TipoFaltaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If Not value Then
                SetColumnValue(Columns.Fk_TipoFalta, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.Fk_TipoFalta, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0.0, so a record with no total shows TotalDias 0 and TotalDiasHasValue False.
    ''' Any assignment to TotalDias, including 0, makes the column non-null.
    ''' </summary>
    <XmlAttribute("TotalDias")> _
    Public Property TotalDias() As Double
        Get
            Dim varReturn As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.TotalDias)
            If varReturn Is Nothing Then Return 0 Else Return varReturn.Value
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.TotalDias, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property TotalDiasHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Double))(Columns.TotalDias) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.TotalDias)
            If Not value Then
                SetColumnValue(Columns.TotalDias, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.TotalDias, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null rules as TotalDias, independently of it: one total can be null while
    ''' the other holds a value.
    ''' </summary>
    <XmlAttribute("TotalHoras")> _
    Public Property TotalHoras() As Double
        Get
            Dim varReturn As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.TotalHoras)
            If varReturn Is Nothing Then Return 0 Else Return varReturn.Value
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.TotalHoras, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property TotalHorasHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Double))(Columns.TotalHoras) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.TotalHoras)
            If Not value Then
                SetColumnValue(Columns.TotalHoras, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.TotalHoras, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null date reads as 1 January 1900. CreatedOnHasValue writes this same date when it is
    ''' switched on, so the two must stay equal.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim varReturn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' Example: a row with CreatedOn null returns 1900-01-01 here, while CreatedOnHasValue
            ' returns False.
            If varReturn Is Nothing Then Return New DateTime(1900, 1, 1) Else Return varReturn.Value
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    ' Marking a null date as present stores the same 1900-01-01 that the getter
                    ' already returned for null. CreatedOn therefore reads the same before and
                    ' after; only the HasValue flag changes.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns have no HasValue companion; the value comes back as read from the column
    ''' store.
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
    ''' ModifiedOn and DeletedOn use the same 1900-01-01 convention for null as CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim varReturn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If varReturn Is Nothing Then Return New DateTime(1900, 1, 1) Else Return varReturn.Value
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
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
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

    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
        Get
            Dim varReturn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If varReturn Is Nothing Then Return New DateTime(1900, 1, 1) Else Return varReturn.Value
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            Else
                If (value And (oValue Is Nothing)) Then
                    SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property

#End Region

#Region "Utility Methods"

    ''' <summary>
    ''' Inserts one row in a single call. Every argument is assigned, so the numeric and date
    ''' columns are always written non-null; passing 0 for varFk_TipoFalta, for instance, stores 0,
    ''' not null. Only the three string columns can end up null, by passing Nothing.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_ProfessorSinteseIntercalar As Integer, ByVal varFk_TipoFalta As Integer, ByVal varTotalDias As Double, ByVal varTotalHoras As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim item As ProfessorSinteseFaltaIntercalar = New ProfessorSinteseFaltaIntercalar()
        item.Fk_ProfessorSinteseIntercalar = varFk_ProfessorSinteseIntercalar
        item.Fk_TipoFalta = varFk_TipoFalta
        item.TotalDias = varTotalDias
        item.TotalHoras = varTotalHoras
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' Save receives the name of the acting user. Inside an ASP.NET request that is the
        ' request's user; otherwise it is the current thread principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes the row identified by varPk_ProfessorSinteseFaltaIntercalar from the given values
    ''' without loading it first, so every column, CreatedOn and CreatedBy included, takes the
    ''' argument value.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorSinteseFaltaIntercalar As Integer, ByVal varFk_ProfessorSinteseIntercalar As Integer, ByVal varFk_TipoFalta As Integer, ByVal varTotalDias As Double, ByVal varTotalHoras As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim item As ProfessorSinteseFaltaIntercalar = New ProfessorSinteseFaltaIntercalar()
        item.Pk_ProfessorSinteseFaltaIntercalar = varPk_ProfessorSinteseFaltaIntercalar
        item.Fk_ProfessorSinteseIntercalar = varFk_ProfessorSinteseIntercalar
        item.Fk_TipoFalta = varFk_TipoFalta
        item.TotalDias = varTotalDias
        item.TotalHoras = varTotalHoras
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' The default constructor marked this fresh object as new. Clearing IsNew makes Save issue
        ' an update for the given key instead of inserting a new row.
        item.IsNew = False
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Typed accessors return columns by position, following the order of Columns.Add in
    ''' GetTableSchema: 0 is the key and 10 is DeletedBy. Reordering or inserting a column there
    ''' shifts every index in this region.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorSinteseFaltaIntercalarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorSinteseIntercalarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TipoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property TotalDiasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property TotalHorasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Column names as strings for GetColumnValue, SetColumnValue and the LoadByParam constructor.
    ''' Each must equal the ColumnName given in GetTableSchema; for example, the key column is
    ''' spelled PK_ in capitals while its property is Pk_.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance field, and this is the only
        ''' one here; every other member is Shared.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_ProfessorSinteseFaltaIntercalar As String = "PK_ProfessorSinteseFaltaIntercalar"
        Public Shared Fk_ProfessorSinteseIntercalar As String = "FK_ProfessorSinteseIntercalar"
        Public Shared Fk_TipoFalta As String = "FK_TipoFalta"
        Public Shared TotalDias As String = "TotalDias"
        Public Shared TotalHoras As String = "TotalHoras"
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
