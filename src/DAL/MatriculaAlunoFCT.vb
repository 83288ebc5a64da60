' Maps one row of the dbo table M_MatriculaAlunoFCT to a SubSonic ActiveRecord, with one typed
' property per column. Every constructor first builds the table schema. The schema is built once,
' while IsSchemaInitialized reports false, and is registered with the "SubSonicProvider" provider
' so that queries can find it. Property getters and setters go through GetColumnValue and
' SetColumnValue, keyed by the names in the Columns structure. Nullable columns read back as 0 or
' 1900-01-01 and have a HasValue companion that exposes or sets NULL. Insert and Update fill a
' fresh instance and save it under the current user's name. The column accessors index the schema
' by position, so they depend on the order in which columns are added.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class MatriculaAlunoFCT
    Inherits ActiveRecord(Of MatriculaAlunoFCT)

#Region " .ctors and Default Settings "

    ''' <summary>
    ''' Builds a blank record: the schema must exist before SetDefaults and MarkNew run, so that
    ''' they know the table's columns. The record is flagged new, so saving it inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Passing True applies the database defaults through ForceDefaults. Passing False leaves every
    ''' column unset, because SetDefaults is not called on this path. The record is flagged new
    ''' either way.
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
    ''' Loads an existing row by primary key. SetDefaults runs before LoadByKey, so any column the
    ''' load does not fill keeps its default value.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads through LoadByParam using a database column name. The constants in the Columns
    ''' structure give the exact names, for example Columns.Fk_Aluno is "FK_Aluno".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region " Schema and Query Accessor  "

    ''' <summary>
    ''' Shared, so every instance shares one schema. It is called at the start of each constructor
    ''' and by the Schema property when BaseSchema is still Nothing.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first access, so shared callers such as CreateQuery and the column
    ''' accessors work before any instance has been created.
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
    ''' Defines the eleven columns in a fixed order. The column accessors near the end of the class
    ''' read them back by index 0 to 10, so adding, removing or reordering a column here shifts
    ''' every accessor after it.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As New TableSchema.Table("M_MatriculaAlunoFCT", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_MatriculaAlunoFCT As New TableSchema.TableColumn(schema)
            colvarPk_MatriculaAlunoFCT.ColumnName = "PK_MatriculaAlunoFCT"
            colvarPk_MatriculaAlunoFCT.DataType = DbType.Int32
            colvarPk_MatriculaAlunoFCT.MaxLength = 0
            colvarPk_MatriculaAlunoFCT.AutoIncrement = True
            colvarPk_MatriculaAlunoFCT.IsNullable = False
            colvarPk_MatriculaAlunoFCT.IsPrimaryKey = True
            colvarPk_MatriculaAlunoFCT.IsForeignKey = False
            colvarPk_MatriculaAlunoFCT.IsReadOnly = False
            schema.Columns.Add(colvarPk_MatriculaAlunoFCT)

            ' Nullable integer. IsForeignKey is False, so SubSonic treats it as a plain column.
            ' The same holds for every FK_ column in this table.
            Dim colvarFk_Turma As New TableSchema.TableColumn(schema)
            colvarFk_Turma.ColumnName = "FK_Turma"
            colvarFk_Turma.DataType = DbType.Int32
            colvarFk_Turma.MaxLength = 0
            colvarFk_Turma.AutoIncrement = False
            colvarFk_Turma.IsNullable = True
            colvarFk_Turma.IsPrimaryKey = False
            colvarFk_Turma.IsForeignKey = False
            colvarFk_Turma.IsReadOnly = False
            schema.Columns.Add(colvarFk_Turma)

            Dim colvarFk_Aluno As New TableSchema.TableColumn(schema)
            colvarFk_Aluno.ColumnName = "FK_Aluno"
            colvarFk_Aluno.DataType = DbType.Int32
            colvarFk_Aluno.MaxLength = 0
            colvarFk_Aluno.AutoIncrement = False
            colvarFk_Aluno.IsNullable = True
            colvarFk_Aluno.IsPrimaryKey = False
            colvarFk_Aluno.IsForeignKey = False
            colvarFk_Aluno.IsReadOnly = False
            schema.Columns.Add(colvarFk_Aluno)

            ' This column and the two that follow are still mapped, and Insert and Update write
            ' values to them like any other column.
            Dim colvarFk_Empresa_Unused As New TableSchema.TableColumn(schema)
            colvarFk_Empresa_Unused.ColumnName = "FK_Empresa_Unused"
            colvarFk_Empresa_Unused.DataType = DbType.Int32
            colvarFk_Empresa_Unused.MaxLength = 0
            colvarFk_Empresa_Unused.AutoIncrement = False
            colvarFk_Empresa_Unused.IsNullable = True
            colvarFk_Empresa_Unused.IsPrimaryKey = False
            colvarFk_Empresa_Unused.IsForeignKey = False
            colvarFk_Empresa_Unused.IsReadOnly = False
            schema.Columns.Add(colvarFk_Empresa_Unused)

            Dim colvarFk_Monitor_Unused As New TableSchema.TableColumn(schema)
            colvarFk_Monitor_Unused.ColumnName = "FK_Monitor_Unused"
            colvarFk_Monitor_Unused.DataType = DbType.Int32
            colvarFk_Monitor_Unused.MaxLength = 0
            colvarFk_Monitor_Unused.AutoIncrement = False
            colvarFk_Monitor_Unused.IsNullable = True
            colvarFk_Monitor_Unused.IsPrimaryKey = False
            colvarFk_Monitor_Unused.IsForeignKey = False
            colvarFk_Monitor_Unused.IsReadOnly = False
            schema.Columns.Add(colvarFk_Monitor_Unused)

            Dim colvarFk_ProfessorOrientador_Unused As New TableSchema.TableColumn(schema)
            colvarFk_ProfessorOrientador_Unused.ColumnName = "FK_ProfessorOrientador_Unused"
            colvarFk_ProfessorOrientador_Unused.DataType = DbType.Int32
            colvarFk_ProfessorOrientador_Unused.MaxLength = 0
            colvarFk_ProfessorOrientador_Unused.AutoIncrement = False
            colvarFk_ProfessorOrientador_Unused.IsNullable = True
            colvarFk_ProfessorOrientador_Unused.IsPrimaryKey = False
            colvarFk_ProfessorOrientador_Unused.IsForeignKey = False
            colvarFk_ProfessorOrientador_Unused.IsReadOnly = False
            schema.Columns.Add(colvarFk_ProfessorOrientador_Unused)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            ' AnsiString with MaxLength 50 describes a non-Unicode column of at most 50
            ' characters. ModifiedBy uses the same settings.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarFk_ProfessorOrientador_Deleted As New TableSchema.TableColumn(schema)
            colvarFk_ProfessorOrientador_Deleted.ColumnName = "FK_ProfessorOrientador_Deleted"
            colvarFk_ProfessorOrientador_Deleted.DataType = DbType.Int32
            colvarFk_ProfessorOrientador_Deleted.MaxLength = 0
            colvarFk_ProfessorOrientador_Deleted.AutoIncrement = False
            colvarFk_ProfessorOrientador_Deleted.IsNullable = True
            colvarFk_ProfessorOrientador_Deleted.IsPrimaryKey = False
            colvarFk_ProfessorOrientador_Deleted.IsForeignKey = False
            colvarFk_ProfessorOrientador_Deleted.IsReadOnly = False
            schema.Columns.Add(colvarFk_ProfessorOrientador_Deleted)

            ' BaseSchema is assigned before AddSchema, so the Schema property returns this table
            ' even while registration is still running.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaAlunoFCT", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a Query bound to this table's schema; reading Schema builds that schema first if
    ''' needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region " Props "

    ''' <summary>
    ''' The key is not nullable, so it is read directly as Integer with no null check, unlike the
    ''' other numeric columns.
    ''' </summary>
    <XmlAttribute("Pk_MatriculaAlunoFCT")> _
    Public Property Pk_MatriculaAlunoFCT() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaAlunoFCT)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_MatriculaAlunoFCT, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL in the database reads back as 0, so a real 0 cannot be told apart from NULL here; use
    ''' Fk_TurmaHasValue for that. The setter always stores a non-null value.
    ''' </summary>
    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            Dim varFk_Turma As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If Not varFk_Turma.HasValue Then Return 0
            Return varFk_Turma
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports whether FK_Turma is non-NULL. Setting False writes Nothing, which makes the column
    ''' NULL. Setting True writes 0 only when the column is currently NULL and keeps any existing
    ''' value. For example, 7 stays 7, while NULL becomes 0.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            Dim varFk_Turma As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If varFk_Turma.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_Turma, Nothing) _
            Else If (hasValue And (Not varFk_Turma.HasValue)) Then _
                SetColumnValue(Columns.Fk_Turma, 0)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Fk_Turma: a NULL FK_Aluno reads back as 0.
    ''' </summary>
    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If Not varFk_Aluno.HasValue Then Return 0
            Return varFk_Aluno
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a NULL FK_Aluno stores 0. Setting False clears it to NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If varFk_Aluno.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_Aluno, Nothing) _
            Else If (hasValue And (Not varFk_Aluno.HasValue)) Then _
                SetColumnValue(Columns.Fk_Aluno, 0)
        End Set
    End Property

    ''' <summary>
    ''' A NULL reads back as 0. Fk_Empresa_UnusedHasValue tells NULL apart from a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_Empresa_Unused")> _
    Public Property Fk_Empresa_Unused() As Integer
        Get
            Dim varFk_Empresa_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa_Unused)
            If Not varFk_Empresa_Unused.HasValue Then Return 0
            Return varFk_Empresa_Unused
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Empresa_Unused, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False stores NULL. Setting True fills 0 only when the column is NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_Empresa_UnusedHasValue() As Boolean
        Get
            Dim varFk_Empresa_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa_Unused)
            If varFk_Empresa_Unused.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Empresa_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Empresa_Unused)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_Empresa_Unused, Nothing) _
            Else If (hasValue And (Not varFk_Empresa_Unused.HasValue)) Then _
                SetColumnValue(Columns.Fk_Empresa_Unused, 0)
        End Set
    End Property

    ''' <summary>
    ''' A NULL reads back as 0. The HasValue property below distinguishes the two cases.
    ''' </summary>
    <XmlAttribute("Fk_Monitor_Unused")> _
    Public Property Fk_Monitor_Unused() As Integer
        Get
            Dim varFk_Monitor_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Monitor_Unused)
            If Not varFk_Monitor_Unused.HasValue Then Return 0
            Return varFk_Monitor_Unused
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Monitor_Unused, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False stores NULL. Setting True fills 0 only when the column is NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_Monitor_UnusedHasValue() As Boolean
        Get
            Dim varFk_Monitor_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Monitor_Unused)
            If varFk_Monitor_Unused.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Monitor_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Monitor_Unused)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_Monitor_Unused, Nothing) _
            Else If (hasValue And (Not varFk_Monitor_Unused.HasValue)) Then _
                SetColumnValue(Columns.Fk_Monitor_Unused, 0)
        End Set
    End Property

    ''' <summary>
    ''' A NULL reads back as 0, following the same rule as the other nullable integers.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorOrientador_Unused")> _
    Public Property Fk_ProfessorOrientador_Unused() As Integer
        Get
            Dim varFk_ProfessorOrientador_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Unused)
            If Not varFk_ProfessorOrientador_Unused.HasValue Then Return 0
            Return varFk_ProfessorOrientador_Unused
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorOrientador_Unused, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False stores NULL. Setting True fills 0 only when the column is NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_ProfessorOrientador_UnusedHasValue() As Boolean
        Get
            Dim varFk_ProfessorOrientador_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Unused)
            If varFk_ProfessorOrientador_Unused.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_ProfessorOrientador_Unused As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Unused)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_ProfessorOrientador_Unused, Nothing) _
            Else If (hasValue And (Not varFk_ProfessorOrientador_Unused.HasValue)) Then _
                SetColumnValue(Columns.Fk_ProfessorOrientador_Unused, 0)
        End Set
    End Property

    ''' <summary>
    ''' A NULL CreatedOn reads back as 1900-01-01, which serves as the placeholder date. Compare
    ''' against CreatedOnHasValue rather than that date to detect NULL.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not varCreatedOn.HasValue Then Return New DateTime(1900, 1, 1)
            Return varCreatedOn
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a NULL column writes the same 1900-01-01 placeholder that the getter
    ''' returns, so reading afterwards gives the same value as before. Setting False stores NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property CreatedOnHasValue() As Boolean
        Get
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If varCreatedOn.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If (Not hasValue) Then _
                SetColumnValue(Columns.CreatedOn, Nothing) _
            Else If (hasValue And (Not varCreatedOn.HasValue)) Then _
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
        End Set
    End Property

    ''' <summary>
    ''' A string column that needs no HasValue companion: NULL simply passes through as Nothing.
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
    ''' A NULL reads back as the 1900-01-01 placeholder, as with CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not varModifiedOn.HasValue Then Return New DateTime(1900, 1, 1)
            Return varModifiedOn
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False stores NULL. Setting True fills 1900-01-01 only when the column is NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If varModifiedOn.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If (Not hasValue) Then _
                SetColumnValue(Columns.ModifiedOn, Nothing) _
            Else If (hasValue And (Not varModifiedOn.HasValue)) Then _
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
        End Set
    End Property

    ''' <summary>
    ''' A string passed straight through, so NULL stays Nothing.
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

    ''' <summary>
    ''' A NULL reads back as 0, like the other nullable integer columns.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorOrientador_Deleted")> _
    Public Property Fk_ProfessorOrientador_Deleted() As Integer
        Get
            Dim varFk_ProfessorOrientador_Deleted As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Deleted)
            If Not varFk_ProfessorOrientador_Deleted.HasValue Then Return 0
            Return varFk_ProfessorOrientador_Deleted
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorOrientador_Deleted, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False stores NULL. Setting True fills 0 only when the column is NULL.
    ''' </summary>
    <XmlIgnore()>
    Public Property Fk_ProfessorOrientador_DeletedHasValue() As Boolean
        Get
            Dim varFk_ProfessorOrientador_Deleted As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Deleted)
            If varFk_ProfessorOrientador_Deleted.HasValue Then Return True Else Return False
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_ProfessorOrientador_Deleted As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorOrientador_Deleted)
            If (Not hasValue) Then _
                SetColumnValue(Columns.Fk_ProfessorOrientador_Deleted, Nothing) _
            Else If (hasValue And (Not varFk_ProfessorOrientador_Deleted.HasValue)) Then _
                SetColumnValue(Columns.Fk_ProfessorOrientador_Deleted, 0)
        End Set
    End Property

#End Region

#Region " ForeignKey Properties "


#End Region

#Region " Objects To String "

#End Region

#Region " ActiveList "


#End Region

#Region " ActiveRecord support "


#End Region

#Region "Update PK Collections"

#End Region

#Region "Deep Save"

#End Region

#Region "CRUD Shortcut Methods"

    ''' <summary>
    ''' Builds a new record and saves it as an insert. Every nullable column receives a concrete
    ''' value, because each setter stores non-null. NULL cannot be inserted this way; to do that,
    ''' create an instance and set the HasValue properties to False before saving. The key is left
    ''' for the database to assign.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Empresa_Unused As Integer, ByVal varFk_Monitor_Unused As Integer, ByVal varFk_ProfessorOrientador_Unused As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_ProfessorOrientador_Deleted As Integer)
        Dim newlMatriculaAlunoFCT As New MatriculaAlunoFCT()
        newlMatriculaAlunoFCT.Fk_Turma = varFk_Turma
        newlMatriculaAlunoFCT.Fk_Aluno = varFk_Aluno
        newlMatriculaAlunoFCT.Fk_Empresa_Unused = varFk_Empresa_Unused
        newlMatriculaAlunoFCT.Fk_Monitor_Unused = varFk_Monitor_Unused
        newlMatriculaAlunoFCT.Fk_ProfessorOrientador_Unused = varFk_ProfessorOrientador_Unused
        newlMatriculaAlunoFCT.CreatedOn = varCreatedOn
        newlMatriculaAlunoFCT.CreatedBy = varCreatedBy
        newlMatriculaAlunoFCT.ModifiedOn = varModifiedOn
        newlMatriculaAlunoFCT.ModifiedBy = varModifiedBy
        newlMatriculaAlunoFCT.Fk_ProfessorOrientador_Deleted = varFk_ProfessorOrientador_Deleted
        ' Inside a web request, the request user's name is passed to Save. Otherwise the name
        ' comes from the thread's current principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            newlMatriculaAlunoFCT.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newlMatriculaAlunoFCT.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_MatriculaAlunoFCT without loading it
    ''' first. Columns are not merged, so the caller must pass the full set of current values,
    ''' including CreatedOn and CreatedBy.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_MatriculaAlunoFCT As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Empresa_Unused As Integer, ByVal varFk_Monitor_Unused As Integer, ByVal varFk_ProfessorOrientador_Unused As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_ProfessorOrientador_Deleted As Integer)
        Dim newlMatriculaAlunoFCT As New MatriculaAlunoFCT()
        newlMatriculaAlunoFCT.Pk_MatriculaAlunoFCT = varPk_MatriculaAlunoFCT
        newlMatriculaAlunoFCT.Fk_Turma = varFk_Turma
        newlMatriculaAlunoFCT.Fk_Aluno = varFk_Aluno
        newlMatriculaAlunoFCT.Fk_Empresa_Unused = varFk_Empresa_Unused
        newlMatriculaAlunoFCT.Fk_Monitor_Unused = varFk_Monitor_Unused
        newlMatriculaAlunoFCT.Fk_ProfessorOrientador_Unused = varFk_ProfessorOrientador_Unused
        newlMatriculaAlunoFCT.CreatedOn = varCreatedOn
        newlMatriculaAlunoFCT.CreatedBy = varCreatedBy
        newlMatriculaAlunoFCT.ModifiedOn = varModifiedOn
        newlMatriculaAlunoFCT.ModifiedBy = varModifiedBy
        newlMatriculaAlunoFCT.Fk_ProfessorOrientador_Deleted = varFk_ProfessorOrientador_Deleted
        ' The instance was created by the parameterless constructor, which marks it new. Clearing
        ' IsNew makes Save update the existing row for this key instead of inserting a new one.
        newlMatriculaAlunoFCT.IsNew = False
        If Not System.Web.HttpContext.Current Is Nothing Then
            newlMatriculaAlunoFCT.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newlMatriculaAlunoFCT.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region " Schema Accessor "

    ''' <summary>
    ''' Position 0 corresponds to the first column added in GetTableSchema. Each accessor below
    ''' depends on that same order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_MatriculaAlunoFCTColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Empresa_UnusedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Monitor_UnusedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorOrientador_UnusedColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property Fk_ProfessorOrientador_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 10 is the eleventh and last column added, FK_ProfessorOrientador_Deleted.
            Return Schema.Columns(10)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names that every property passes to GetColumnValue and
    ''' SetColumnValue. The property names use "Fk_" while the database names use "FK_", so use
    ''' these constants rather than the property names.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' Visual Basic requires a structure to have at least one instance member, and this field
        ''' satisfies that rule.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_MatriculaAlunoFCT As String = "PK_MatriculaAlunoFCT"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared Fk_Empresa_Unused As String = "FK_Empresa_Unused"
        Public Shared Fk_Monitor_Unused As String = "FK_Monitor_Unused"
        Public Shared Fk_ProfessorOrientador_Unused As String = "FK_ProfessorOrientador_Unused"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Fk_ProfessorOrientador_Deleted As String = "FK_ProfessorOrientador_Deleted"
    End Structure

#End Region

End Class
End Namespace
