' Maps rows of the dbo.A_SumarioApoioApagado table onto a SubSonic ActiveRecord object, so that
' each instance holds one row's column values and loads or saves them through the
' "SubSonicProvider" data provider. A shared table schema is built once by GetTableSchema and
' cached in BaseSchema. The constructors, the Schema property, CreateQuery and the positional
' column accessors all pass through that schema, so it exists before any row data is touched.
' Typed properties read and write values by the database names held in the Columns structure, and
' turn a NULL into 0 or 1 January 1900; companion HasValue properties test for NULL or set it. The
' shared Insert and Update methods fill a fresh instance from their arguments and save it under
' the current web or thread user name.
Option Strict Off
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports ServiceStack.Text

Namespace DAL
''' <summary>
''' ActiveRecord class which wraps the A_SumarioApoioApagado table.
''' </summary>
<Serializable()> _
Public Class SumarioApoioApagado
    Inherits ActiveRecord(Of SumarioApoioApagado)
#Region "Constructors"

    ''' <summary>
    ''' Builds a blank row for insertion in three steps: it builds the schema, then applies the
    ''' schema defaults, then calls MarkNew so that a later Save inserts a row instead of updating
    ''' one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Works like the parameterless constructor but skips SetDefaults. With True it applies the
    ''' database defaults through ForceDefaults, and with False the columns get no defaults before
    ''' MarkNew.
    ''' </summary>
    Public Sub New(useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' This is the single place where the constructors that want schema defaults apply them; the
    ''' useDatabaseDefaults constructor bypasses it.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose PK_SumarioApoioApagado equals keyID. As in the other constructors, the
    ''' schema is built and defaults are applied before the load.
    ''' </summary>
    Public Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching one column. Passing a name from the Columns structure, such as
    ''' Columns.Grupo, gives the exact database spelling the provider expects.
    ''' </summary>
    Public Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' This method is shared, so the constructors and the Schema property can build the schema
    ''' without an instance. It only delegates to GetTableSchema, which does nothing once the schema
    ''' is initialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily on first access, so that shared callers such as CreateQuery or the
    ''' column accessors work before any instance has been created.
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
        ' This guard builds the schema only once for the table, so later constructor calls reuse
        ' the cached BaseSchema instead of adding the same columns again.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tblSchema As New TableSchema.Table("A_SumarioApoioApagado", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The Add calls below fill this collection in order, and that order fixes the indices
            ' 0 to 14 that the column accessor properties read.
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns


            Dim colvarPk_SumarioApoioApagado As New TableSchema.TableColumn(tblSchema)
            colvarPk_SumarioApoioApagado.ColumnName = "PK_SumarioApoioApagado"
            colvarPk_SumarioApoioApagado.DataType = DbType.Int32
            colvarPk_SumarioApoioApagado.MaxLength = 0
            ' The database generates this key, so Insert never sets it and Update has to be given
            ' it.
            colvarPk_SumarioApoioApagado.AutoIncrement = True
            ' This is the only column declared not nullable. Every other column accepts NULL,
            ' which the HasValue properties expose.
            colvarPk_SumarioApoioApagado.IsNullable = False
            colvarPk_SumarioApoioApagado.IsPrimaryKey = True
            colvarPk_SumarioApoioApagado.IsForeignKey = False
            colvarPk_SumarioApoioApagado.IsReadOnly = False
            ' Index 0, read by Pk_SumarioApoioApagadoColumn.
            tblSchema.Columns.Add(colvarPk_SumarioApoioApagado)

            Dim colvarFk_SumarioApoioIndiviudal As New TableSchema.TableColumn(tblSchema)
            colvarFk_SumarioApoioIndiviudal.ColumnName = "FK_SumarioApoioIndiviudal"
            colvarFk_SumarioApoioIndiviudal.DataType = DbType.Int32
            colvarFk_SumarioApoioIndiviudal.MaxLength = 0
            colvarFk_SumarioApoioIndiviudal.AutoIncrement = False
            colvarFk_SumarioApoioIndiviudal.IsNullable = True
            colvarFk_SumarioApoioIndiviudal.IsPrimaryKey = False
            ' Although the column name starts with FK_, the schema does not declare it a foreign
            ' key. The same holds for every column here, so the class defines no loaders for
            ' related objects.
            colvarFk_SumarioApoioIndiviudal.IsForeignKey = False
            colvarFk_SumarioApoioIndiviudal.IsReadOnly = False
            ' Index 1; nullable, so it comes with a HasValue companion.
            tblSchema.Columns.Add(colvarFk_SumarioApoioIndiviudal)

            Dim colvarDataSumario As New TableSchema.TableColumn(tblSchema)
            colvarDataSumario.ColumnName = "DataSumario"
            ' Date column; NULL reads back as 1 January 1900 through DataSumario.
            colvarDataSumario.DataType = DbType.DateTime
            colvarDataSumario.MaxLength = 0
            colvarDataSumario.AutoIncrement = False
            colvarDataSumario.IsNullable = True
            colvarDataSumario.IsPrimaryKey = False
            colvarDataSumario.IsForeignKey = False
            colvarDataSumario.IsReadOnly = False
            tblSchema.Columns.Add(colvarDataSumario)

            Dim colvarFk_TempoLectivo As New TableSchema.TableColumn(tblSchema)
            colvarFk_TempoLectivo.ColumnName = "FK_TempoLectivo"
            colvarFk_TempoLectivo.DataType = DbType.Int32
            colvarFk_TempoLectivo.MaxLength = 0
            colvarFk_TempoLectivo.AutoIncrement = False
            colvarFk_TempoLectivo.IsNullable = True
            colvarFk_TempoLectivo.IsPrimaryKey = False
            colvarFk_TempoLectivo.IsForeignKey = False
            colvarFk_TempoLectivo.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_TempoLectivo)

            Dim colvarNumeroSumario As New TableSchema.TableColumn(tblSchema)
            colvarNumeroSumario.ColumnName = "NumeroSumario"
            colvarNumeroSumario.DataType = DbType.Int32
            colvarNumeroSumario.MaxLength = 0
            colvarNumeroSumario.AutoIncrement = False
            colvarNumeroSumario.IsNullable = True
            colvarNumeroSumario.IsPrimaryKey = False
            colvarNumeroSumario.IsForeignKey = False
            colvarNumeroSumario.IsReadOnly = False
            ' Index 4; like the other Int32 columns, it reads as 0 when NULL.
            tblSchema.Columns.Add(colvarNumeroSumario)

            Dim colvarDescricaoSumario As New TableSchema.TableColumn(tblSchema)
            colvarDescricaoSumario.ColumnName = "DescricaoSumario"
            ' AnsiString maps to non-Unicode text. MaxLength 2147483647 is Int32.MaxValue, so the
            ' description has no practical length limit, unlike the 150 characters of Grupo or the
            ' 255 of CreatedBy and ModifiedBy.
            colvarDescricaoSumario.DataType = DbType.AnsiString
            colvarDescricaoSumario.MaxLength = 2147483647
            colvarDescricaoSumario.AutoIncrement = False
            colvarDescricaoSumario.IsNullable = True
            colvarDescricaoSumario.IsPrimaryKey = False
            colvarDescricaoSumario.IsForeignKey = False
            colvarDescricaoSumario.IsReadOnly = False
            tblSchema.Columns.Add(colvarDescricaoSumario)

            Dim colvarDataGravacao As New TableSchema.TableColumn(tblSchema)
            colvarDataGravacao.ColumnName = "DataGravacao"
            colvarDataGravacao.DataType = DbType.DateTime
            colvarDataGravacao.MaxLength = 0
            colvarDataGravacao.AutoIncrement = False
            colvarDataGravacao.IsNullable = True
            colvarDataGravacao.IsPrimaryKey = False
            colvarDataGravacao.IsForeignKey = False
            colvarDataGravacao.IsReadOnly = False
            tblSchema.Columns.Add(colvarDataGravacao)

            Dim colvarGrupo As New TableSchema.TableColumn(tblSchema)
            colvarGrupo.ColumnName = "Grupo"
            colvarGrupo.DataType = DbType.AnsiString
            ' Grupo holds at most 150 non-Unicode characters and sits at index 7.
            colvarGrupo.MaxLength = 150
            colvarGrupo.AutoIncrement = False
            colvarGrupo.IsNullable = True
            colvarGrupo.IsPrimaryKey = False
            colvarGrupo.IsForeignKey = False
            colvarGrupo.IsReadOnly = False
            tblSchema.Columns.Add(colvarGrupo)

            Dim colvarFk_Professor As New TableSchema.TableColumn(tblSchema)
            colvarFk_Professor.ColumnName = "FK_Professor"
            colvarFk_Professor.DataType = DbType.Int32
            colvarFk_Professor.MaxLength = 0
            colvarFk_Professor.AutoIncrement = False
            colvarFk_Professor.IsNullable = True
            colvarFk_Professor.IsPrimaryKey = False
            colvarFk_Professor.IsForeignKey = False
            colvarFk_Professor.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Professor)

            Dim colvarFk_Disciplina As New TableSchema.TableColumn(tblSchema)
            colvarFk_Disciplina.ColumnName = "FK_Disciplina"
            colvarFk_Disciplina.DataType = DbType.Int32
            colvarFk_Disciplina.MaxLength = 0
            colvarFk_Disciplina.AutoIncrement = False
            colvarFk_Disciplina.IsNullable = True
            colvarFk_Disciplina.IsPrimaryKey = False
            colvarFk_Disciplina.IsForeignKey = False
            colvarFk_Disciplina.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Disciplina)

            ' The audit columns CreatedOn, CreatedBy, ModifiedOn and ModifiedBy take indices 10 to
            ' 13. They are declared as ordinary writable nullable columns, and Insert and Update
            ' set them from arguments.
            Dim colvarCreatedOn As New TableSchema.TableColumn(tblSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            tblSchema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 255
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(tblSchema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            tblSchema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(tblSchema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 255
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarModifiedBy)

            ' Last column, at index 14. A column appended after it keeps the existing accessor
            ' indices valid, but a column inserted earlier would shift them.
            Dim colvarFk_Professor_Deleted As New TableSchema.TableColumn(tblSchema)
            colvarFk_Professor_Deleted.ColumnName = "FK_Professor_Deleted"
            colvarFk_Professor_Deleted.DataType = DbType.Int32
            colvarFk_Professor_Deleted.MaxLength = 0
            colvarFk_Professor_Deleted.AutoIncrement = False
            colvarFk_Professor_Deleted.IsNullable = True
            colvarFk_Professor_Deleted.IsPrimaryKey = False
            colvarFk_Professor_Deleted.IsForeignKey = False
            colvarFk_Professor_Deleted.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Professor_Deleted)

            ' The schema is cached here, before it is registered with the provider, so from now on
            ' the Schema property returns this same table object.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("A_SumarioApoioApagado", tblSchema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Returns a new Query over this table on every call; reading Schema first builds the schema if
    ''' needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Read as a plain Integer with no NULL handling, because the key column is declared not
    ''' nullable.
    ''' </summary>
    <XmlAttribute("Pk_SumarioApoioApagado")> _
    Public Property Pk_SumarioApoioApagado As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_SumarioApoioApagado)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_SumarioApoioApagado, value)
        End Set
    End Property

    <XmlAttribute("Fk_SumarioApoioIndiviudal")> _
    Public Property Fk_SumarioApoioIndiviudal As Integer
        Get
            ' The value is read as nullable first, so that a NULL can be detected instead of
            ' failing the conversion.
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoioIndiviudal)
            ' A NULL maps to 0, so a stored 0 and a NULL read the same; use
            ' Fk_SumarioApoioIndiviudalHasValue to tell them apart. Option Strict Off lets the
            ' Nullable(Of Integer) that If returns narrow to Integer on return.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            ' The setter always writes a number, so NULL can only be stored by setting the
            ' matching HasValue property to False.
            SetColumnValue(Columns.Fk_SumarioApoioIndiviudal, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialization, so the XML output carries 0 for a NULL
    ''' foreign key value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_SumarioApoioIndiviudalHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoioIndiviudal).HasValue
        End Get
        Set(value As Boolean)
            ' The current value is read before deciding, so that setting True never overwrites a
            ' value already present.
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoioIndiviudal)

            ' False writes NULL. True on a NULL column writes 0. True on a column that holds a
            ' value leaves it alone, so a stored 7 stays 7.
            If value = False Then
                SetColumnValue(Columns.Fk_SumarioApoioIndiviudal, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.Fk_SumarioApoioIndiviudal, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataSumario")> _
    Public Property DataSumario As DateTime
        Get
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario)
            ' A NULL date reads as 1 January 1900, so a stored 1900-01-01 cannot be told from NULL
            ' without DataSumarioHasValue.
            Return If(tmp.HasValue, tmp, New DateTime(1900, 1, 1))
        End Get
        Set(value As DateTime)
            ' Always writes a real date. To store NULL, set DataSumarioHasValue to False.
            SetColumnValue(Columns.DataSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataSumarioHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario)

            ' Same rule as the integer HasValue setters, but True on a NULL date writes 1 January
            ' 1900. That matches the getter's NULL value, so reading DataSumario returns the same
            ' date before and after.
            If value = False Then
                SetColumnValue(Columns.DataSumario, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.DataSumario, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Fk_TempoLectivo")> _
    Public Property Fk_TempoLectivo As Integer
        Get
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo)
            ' NULL reads as 0; check Fk_TempoLectivoHasValue to distinguish it.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TempoLectivoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo)

            If value = False Then
                SetColumnValue(Columns.Fk_TempoLectivo, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.Fk_TempoLectivo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NumeroSumario")> _
    Public Property NumeroSumario As Integer
        Get
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroSumario)
            ' NULL reads as 0, so a summary numbered 0 looks the same as a missing number unless
            ' NumeroSumarioHasValue is checked.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.NumeroSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumeroSumarioHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroSumario).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroSumario)

            If value = False Then
                SetColumnValue(Columns.NumeroSumario, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.NumeroSumario, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DescricaoSumario")> _
    Public Property DescricaoSumario As String
        Get
            ' String columns are returned as they are, with no substitute value, so a NULL comes
            ' back as Nothing instead of an empty string.
            Return GetColumnValue(Of String)(Columns.DescricaoSumario)
        End Get
        Set(value As String)
            SetColumnValue(Columns.DescricaoSumario, value)
        End Set
    End Property

    <XmlAttribute("DataGravacao")> _
    Public Property DataGravacao As DateTime
        Get
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataGravacao)
            ' Same NULL-to-1900 mapping as DataSumario.
            Return If(tmp.HasValue, tmp, New DateTime(1900, 1, 1))
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.DataGravacao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataGravacaoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataGravacao).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataGravacao)

            If value = False Then
                SetColumnValue(Columns.DataGravacao, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                ' Writes 1 January 1900 only when the column was NULL; an existing date is kept.
                SetColumnValue(Columns.DataGravacao, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Grupo")> _
    Public Property Grupo As String
        Get
            ' Returns Nothing for NULL. A value longer than the 150 characters declared in the
            ' schema is not trimmed here.
            Return GetColumnValue(Of String)(Columns.Grupo)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Grupo, value)
        End Set
    End Property

    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor As Integer
        Get
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
            ' NULL reads as 0; Fk_ProfessorHasValue tells them apart.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)

            If value = False Then
                SetColumnValue(Columns.Fk_Professor, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.Fk_Professor, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina As Integer
        Get
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
            ' NULL reads as 0; Fk_DisciplinaHasValue tells them apart.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)

            If value = False Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.Fk_Disciplina, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' NULL reads as 1 January 1900, the same placeholder the other date properties use.
            Return If(tmp.HasValue, tmp, New DateTime(1900, 1, 1))
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)

            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            ' No default is substituted, so NULL comes back as Nothing.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' NULL reads as 1 January 1900; ModifiedOnHasValue shows whether a date is really
            ' stored.
            Return If(tmp.HasValue, tmp, New DateTime(1900, 1, 1))
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)

            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            ' Returns Nothing when the column is NULL.
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    <XmlAttribute("Fk_Professor_Deleted")> _
    Public Property Fk_Professor_Deleted As Integer
        Get
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted)
            ' NULL reads as 0; Fk_Professor_DeletedHasValue tells them apart.
            Return If(tmp.HasValue, tmp, 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Professor_Deleted, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_Professor_DeletedHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted).HasValue
        End Get
        Set(value As Boolean)
            Dim tmp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted)

            ' False stores NULL; True stores 0 only when the column is currently NULL.
            If value = False Then
                SetColumnValue(Columns.Fk_Professor_Deleted, Nothing)
            ElseIf value AndAlso Not tmp.HasValue Then
                SetColumnValue(Columns.Fk_Professor_Deleted, 0)
            End If
        End Set
    End Property

#End Region

#Region "Methods"
    'No foreign key tables defined (0)
#End Region

#Region "Shared Methods"
    ''' <summary>
    ''' Builds a new instance, which the constructor marks as new, so Save inserts a row. The key is
    ''' not a parameter because the database generates it. Every parameter is non-nullable, so each
    ''' nullable column is written with a value; for example, passing 0 for varFk_Professor_Deleted
    ''' stores 0, not NULL.
    ''' </summary>
    Public Shared Sub Insert(varFk_SumarioApoioIndiviudal As Integer, varDataSumario As DateTime, varFk_TempoLectivo As Integer, varNumeroSumario As Integer, varDescricaoSumario As String, varDataGravacao As DateTime, varGrupo As String, varFk_Professor As Integer, varFk_Disciplina As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varFk_Professor_Deleted As Integer)
        Dim item As New SumarioApoioApagado()
        item.Fk_SumarioApoioIndiviudal = varFk_SumarioApoioIndiviudal
        item.DataSumario = varDataSumario
        item.Fk_TempoLectivo = varFk_TempoLectivo
        item.NumeroSumario = varNumeroSumario
        item.DescricaoSumario = varDescricaoSumario
        item.DataGravacao = varDataGravacao
        item.Grupo = varGrupo
        item.Fk_Professor = varFk_Professor
        item.Fk_Disciplina = varFk_Disciplina
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        ' Save gets the user name of the current web request when one exists, and otherwise the
        ' name of the current thread principal, as in a service or console process.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates without loading the row first. A fresh instance is filled from the arguments and
    ''' keyed by varPk_SumarioApoioApagado, and all fourteen data columns are written. A caller who
    ''' wants one field unchanged must pass its current value, and no column can be set to NULL this
    ''' way.
    ''' </summary>
    Public Shared Sub Update(varPk_SumarioApoioApagado As Integer, varFk_SumarioApoioIndiviudal As Integer, varDataSumario As DateTime, varFk_TempoLectivo As Integer, varNumeroSumario As Integer, varDescricaoSumario As String, varDataGravacao As DateTime, varGrupo As String, varFk_Professor As Integer, varFk_Disciplina As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varFk_Professor_Deleted As Integer)
        Dim item As New SumarioApoioApagado()
        item.Pk_SumarioApoioApagado = varPk_SumarioApoioApagado
        item.Fk_SumarioApoioIndiviudal = varFk_SumarioApoioIndiviudal
        item.DataSumario = varDataSumario
        item.Fk_TempoLectivo = varFk_TempoLectivo
        item.NumeroSumario = varNumeroSumario
        item.DescricaoSumario = varDescricaoSumario
        item.DataGravacao = varDataGravacao
        item.Grupo = varGrupo
        item.Fk_Professor = varFk_Professor
        item.Fk_Disciplina = varFk_Disciplina
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        ' The constructor marked the instance as new, so without this line Save would insert a
        ' second row instead of updating the one with the given key.
        item.IsNew = False
        ' Uses the same choice of user name as Insert: the web request user if there is one, else
        ' the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Reads the column by position, so this index has to match the order of the Add calls in
    ''' GetTableSchema; going through Schema builds the schema if needed.
    ''' </summary>
    Public Shared ReadOnly Property Pk_SumarioApoioApagadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SumarioApoioIndiviudalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 2 is DataSumario, the third column added.
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TempoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroSumarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoSumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 5 is DescricaoSumario, the column declared with the Int32.MaxValue length.
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property DataGravacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property GrupoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            ' Index 8 has to stay aligned with the FK_Professor Add call in GetTableSchema.
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 14 is the last column added, FK_Professor_Deleted.
            Return Schema.Columns(14)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the column names as the database spells them, such as "PK_SumarioApoioApagado" with
    ''' upper-case PK_, while the matching properties use Pk_. Every property getter and setter
    ''' looks up its column by these strings.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure has to declare at least one instance member variable, which
        ''' this field provides.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' Must match the ColumnName set in GetTableSchema, otherwise GetColumnValue and
        ''' SetColumnValue would not find the column.
        ''' </summary>
        Public Shared Pk_SumarioApoioApagado As [String] = "PK_SumarioApoioApagado"
        Public Shared Fk_SumarioApoioIndiviudal As [String] = "FK_SumarioApoioIndiviudal"
        Public Shared DataSumario As [String] = "DataSumario"
        Public Shared Fk_TempoLectivo As [String] = "FK_TempoLectivo"
        Public Shared NumeroSumario As [String] = "NumeroSumario"
        Public Shared DescricaoSumario As [String] = "DescricaoSumario"
        Public Shared DataGravacao As [String] = "DataGravacao"
        Public Shared Grupo As [String] = "Grupo"
        Public Shared Fk_Professor As [String] = "FK_Professor"
        Public Shared Fk_Disciplina As [String] = "FK_Disciplina"
        Public Shared CreatedOn As [String] = "CreatedOn"
        Public Shared CreatedBy As [String] = "CreatedBy"
        Public Shared ModifiedOn As [String] = "ModifiedOn"
        Public Shared ModifiedBy As [String] = "ModifiedBy"
        Public Shared Fk_Professor_Deleted As [String] = "FK_Professor_Deleted"
    End Structure

#End Region

End Class
End Namespace
