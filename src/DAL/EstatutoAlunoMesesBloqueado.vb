' Maps one row of the dbo table D_EstatutoAlunoMesesBloqueados onto a SubSonic ActiveRecord
' holding a school key, a school year, a month, a blocked flag and four audit columns. Every
' constructor first builds the shared column schema once and registers it with the
' "SubSonicProvider" provider. It then either applies defaults and marks the record new, or loads
' an existing row by key or by one column. Typed properties read and write values through the base
' class column store, and companion HasValue properties expose SQL NULL for the value-type
' columns. The Insert and Update helpers fill a record from plain arguments and save it under the
' current user's name, and both the typed column accessors and the Columns name strings depend on
' the order and names used when the schema is built.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the D_EstatutoAlunoMesesBloqueados table.
''' </summary>
<Serializable()> _
Public Class EstatutoAlunoMesesBloqueado
    Inherits ActiveRecord(Of EstatutoAlunoMesesBloqueado)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Constructs a new EstatutoAlunoMesesBloqueado object.
    ''' </summary>
    Public Sub New()
        ' SetSQLProps runs first in every constructor so the shared schema exists before defaults
        ' are applied or a row is loaded.
        SetSQLProps()
        InitSetDefaults()
        ' MarkNew flags the record as not yet stored, so a later Save inserts it rather than
        ' updating an existing row.
        MarkNew()
    End Sub

    ''' <summary>
    ''' With useDatabaseDefaults True, ForceDefaults is called instead of SetDefaults; with False no
    ''' defaults are applied at all, only the schema setup and the new flag.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Thin wrapper so the other three constructors share one call to the base SetDefaults.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Constructs a new EstatutoAlunoMesesBloqueado object.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        ' Loads the row whose primary key equals keyID; there is no MarkNew call here, so the new
        ' or existing state is left to the load.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Constructs a new EstatutoAlunoMesesBloqueado object.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' Loads by an arbitrary column name and value, for example Columns.Mes with 3; passing a
        ' Columns string keeps the name in step with the schema.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared entry point used by every constructor and by Schema; GetTableSchema does nothing once
    ''' the schema is initialized, so repeated calls only repeat that check.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub


#End Region


#Region "Schema and Query Accessor"
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema lazily on first static access, so CreateQuery and the typed column
            ' accessors work even before any instance has been constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()
        ' The whole declaration runs only while the schema is not yet initialized, so the table is
        ' described once per process.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_EstatutoAlunoMesesBloqueados", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EstatutoAlunoMesesBloqueados As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Columns are added in a fixed order, the key at index 0 through ModifiedBy at index
            ' 8; the typed column accessors read by these indexes, so inserting or reordering a
            ' column here shifts every one of them.
            colvarPk_EstatutoAlunoMesesBloqueados.ColumnName = "PK_EstatutoAlunoMesesBloqueados"
            colvarPk_EstatutoAlunoMesesBloqueados.DataType = DbType.Int32
            colvarPk_EstatutoAlunoMesesBloqueados.MaxLength = 0
            ' The key is auto-increment and not nullable; Insert never sets it, leaving the value
            ' to the database when the row is saved.
            colvarPk_EstatutoAlunoMesesBloqueados.AutoIncrement = True
            colvarPk_EstatutoAlunoMesesBloqueados.IsNullable = False
            colvarPk_EstatutoAlunoMesesBloqueados.IsPrimaryKey = True
            colvarPk_EstatutoAlunoMesesBloqueados.IsForeignKey = False
            colvarPk_EstatutoAlunoMesesBloqueados.IsReadOnly = False
            schema.Columns.Add(colvarPk_EstatutoAlunoMesesBloqueados)

            Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            ' FK_Escola is nullable and not flagged as a foreign key, which is why the Foreign
            ' Keys region has no accessor for it.
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schema.Columns.Add(colvarFk_Escola)

            Dim colvarAnoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAnoLetivo.ColumnName = "AnoLetivo"
            colvarAnoLetivo.DataType = DbType.Int32
            colvarAnoLetivo.MaxLength = 0
            colvarAnoLetivo.AutoIncrement = False
            colvarAnoLetivo.IsNullable = True
            colvarAnoLetivo.IsPrimaryKey = False
            colvarAnoLetivo.IsForeignKey = False
            colvarAnoLetivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLetivo)

            Dim colvarMes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarMes.ColumnName = "Mes"
            colvarMes.DataType = DbType.Int32
            colvarMes.MaxLength = 0
            colvarMes.AutoIncrement = False
            colvarMes.IsNullable = True
            colvarMes.IsPrimaryKey = False
            colvarMes.IsForeignKey = False
            colvarMes.IsReadOnly = False
            schema.Columns.Add(colvarMes)

            Dim colvarBloqueado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarBloqueado.ColumnName = "Bloqueado"
            colvarBloqueado.DataType = DbType.Boolean
            colvarBloqueado.MaxLength = 0
            colvarBloqueado.AutoIncrement = False
            colvarBloqueado.IsNullable = True
            colvarBloqueado.IsPrimaryKey = False
            colvarBloqueado.IsForeignKey = False
            colvarBloqueado.IsReadOnly = False
            schema.Columns.Add(colvarBloqueado)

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
            ' CreatedBy and ModifiedBy are ANSI strings declared with a maximum length of 100
            ' characters.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 100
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
            colvarModifiedBy.MaxLength = 100
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            ' The finished schema is kept in the shared BaseSchema read by Schema, and is also
            ' registered with the provider under the table name.
            BaseSchema = schema

            DataService.Providers("SubSonicProvider").AddSchema("D_EstatutoAlunoMesesBloqueados", schema)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        ' Reading Schema here guarantees the table description exists before the query is built.
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    <XmlAttribute("Pk_EstatutoAlunoMesesBloqueados")> _
    Public Property Pk_EstatutoAlunoMesesBloqueados() As Integer
        Get
            ' The key has no HasValue companion because its column is declared not nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_EstatutoAlunoMesesBloqueados)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EstatutoAlunoMesesBloqueados, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            ' For a NULL column, Return Nothing converts to the Integer default 0, so a NULL
            ' school key and a stored 0 read alike; Fk_EscolaHasValue tells them apart.
            If temp.HasValue Then Return temp.Value Else Return Nothing
        End Get
        Set(ByVal value As Integer)
            ' Assigning any Integer, 0 included, stores a value; only Fk_EscolaHasValue = False
            ' writes NULL.
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            ' Setting False clears the column to NULL; setting True on a NULL column stores 0;
            ' setting True when a value is already present leaves it as it is, so 7 stays 7.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If (Not hasValue) Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property
    <XmlAttribute("AnoLetivo")> _
    Public Property AnoLetivo() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivo)
            ' Same NULL-to-0 mapping as Fk_Escola; use AnoLetivoHasValue to detect NULL.
            If temp.HasValue Then Return temp.Value Else Return Nothing
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLetivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property AnoLetivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivo).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLetivo)
            If (Not hasValue) Then
                SetColumnValue(Columns.AnoLetivo, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
                SetColumnValue(Columns.AnoLetivo, 0)
            End If
        End Set
    End Property
    <XmlAttribute("Mes")> _
    Public Property Mes() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Mes)
            ' A NULL month also reads as 0; MesHasValue is the test for NULL.
            If temp.HasValue Then Return temp.Value Else Return Nothing
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Mes, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MesHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Mes).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Mes)
            If (Not hasValue) Then
                SetColumnValue(Columns.Mes, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
                SetColumnValue(Columns.Mes, 0)
            End If
        End Set
    End Property
    <XmlAttribute("Bloqueado")> _
    Public Property Bloqueado() As Boolean
        Get
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Bloqueado)
            ' Nothing converts to False for a Boolean, so a NULL Bloqueado reads the same as an
            ' explicit False; BloqueadoHasValue separates the two.
            If temp.HasValue Then Return temp.Value Else Return Nothing
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Bloqueado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property BloqueadoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.Bloqueado).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Bloqueado)
            If (Not hasValue) Then
                SetColumnValue(Columns.Bloqueado, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
                ' Marking the flag as present on a NULL column stores False, not True.
                SetColumnValue(Columns.Bloqueado, False)
            End If
        End Set
    End Property
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' A NULL date reads as 1 January 1900 rather than DateTime.MinValue, and setting
            ' CreatedOnHasValue to True on a NULL column stores that same date, so both paths
            ' agree.
            If temp.HasValue Then Return temp.Value Else Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If (Not hasValue) Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Unlike the value-type columns, the string columns have no HasValue property and no
            ' substitute value in the getter.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' Uses the same 1 January 1900 substitute as CreatedOn, mirrored by ModifiedOnHasValue
            ' below.
            If temp.HasValue Then Return temp.Value Else Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If (Not hasValue) Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf (hasValue And (Not temp.HasValue)) Then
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


#Region "Foreign Keys"

#End Region

#Region "Views"

#End Region

#Region "ObjectDataSource support"
    ''' <summary>
    ''' Creates a new record, copies every non-key argument onto it and saves it; because the
    ''' value-type arguments are not nullable, this path stores 0, False or a date in those columns
    ''' and never NULL.
    ''' </summary>
    Public Shared Sub Insert(varFk_Escola As Integer, varAnoLetivo As Integer, varMes As Integer, varBloqueado As Boolean, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
        Dim item As EstatutoAlunoMesesBloqueado = New EstatutoAlunoMesesBloqueado()

        item.Fk_Escola = varFk_Escola

        item.AnoLetivo = varAnoLetivo

        item.Mes = varMes

        item.Bloqueado = varBloqueado

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy


        ' Inside a web request the name comes from the request's user; elsewhere it comes from the
        ' current thread's principal, and that name is passed to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)


        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)

        End If

    End Sub

    ''' <summary>
    ''' Builds the record in memory without reading the row first, so every column, audit columns
    ''' included, is overwritten with the arguments; callers must pass the current values of columns
    ''' they do not mean to change.
    ''' </summary>
    Public Shared Sub Update(varPk_EstatutoAlunoMesesBloqueados As Integer, varFk_Escola As Integer, varAnoLetivo As Integer, varMes As Integer, varBloqueado As Boolean, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
        Dim item As EstatutoAlunoMesesBloqueado = New EstatutoAlunoMesesBloqueado()

        item.Pk_EstatutoAlunoMesesBloqueados = varPk_EstatutoAlunoMesesBloqueados

        item.Fk_Escola = varFk_Escola

        item.AnoLetivo = varAnoLetivo

        item.Mes = varMes

        item.Bloqueado = varBloqueado

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' The constructor marked the item new, so clearing IsNew is what makes Save update the row
        ' with this key instead of inserting a new one.
        item.IsNew = False


        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)


        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)

        End If

    End Sub

#End Region

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_EstatutoAlunoMesesBloqueadosColumn() As TableSchema.TableColumn
        Get
            ' Index 0 matches the first Columns.Add in GetTableSchema; each accessor in this
            ' region depends on that order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property MesColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property BloqueadoColumn() As TableSchema.TableColumn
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
            ' Index 8 is the last column added, ModifiedBy.
            Return Schema.Columns(8)
        End Get
    End Property


#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings; the key and school entries keep the
    ''' upper-case PK_ and FK_ spelling of the schema, which differs from the property names.
    ''' </summary>
    Public Structure Columns


        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field
        ''' supplies it because every name below is Shared.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_EstatutoAlunoMesesBloqueados As String = "PK_EstatutoAlunoMesesBloqueados"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared AnoLetivo As String = "AnoLetivo"
        Public Shared Mes As String = "Mes"
        Public Shared Bloqueado As String = "Bloqueado"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure
#End Region

End Class
End Namespace
