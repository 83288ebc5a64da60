Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Record class for the D_DisciplinaTurmaMISIAlunos table
''' </summary>
<System.Serializable()> _
Public Class DisciplinaTurmaMISIAluno
    Inherits ActiveRecord(Of DisciplinaTurmaMISIAluno)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Applies the column defaults and marks the record new, so Save inserts a row.
    ''' </summary>
    Public Sub New()
        ' Every constructor starts here: the shared schema must be built and registered before
        ' defaults are applied or a row is loaded, because the record's columns are defined by
        ' that schema. After the first call in a process, this step does no work.
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' With False, no defaults are set, not even SetDefaults. With True, the database defaults from
    ''' the schema are forced. Either way the record is new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' This is the same first step as in the other constructors, because the schema is needed
        ' even when no defaults are applied.
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' This wraps the base SetDefaults so the three constructors that want defaults share one call;
    ''' the Boolean constructor skips it entirely.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row with this primary key value.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        ' Defaults go in first and LoadByKey then fills the loaded columns over them; unlike the
        ' first two constructors, this one never calls MarkNew.
        SetSQLProps()
        InitSetDefaults()
        ' The key is matched against the column marked IsPrimaryKey in GetTableSchema, which is
        ' PK_DisciplinaTurmaMISIAlunos.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by a single column equality; columnName should be one of the Columns names.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' Pass the names from Columns, for example Columns.Fk_Matricula, because they match the
        ' ColumnName values in the schema exactly.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' It is Shared, so Schema and the *Column accessors can call it without an instance. Repeat
    ''' calls cost little, because GetTableSchema returns at once after the first build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first access, so static members work before any instance exists.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' BaseSchema is shared by every instance of this record type, so once it is set, every
            ' later read returns the same table object.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Runs only while IsSchemaInitialized is False. The column order below fixes the indexes 0 to
    ''' 11 that the *Column properties read, so keep the order and indexes in step.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' IsSchemaInitialized comes from the base class; once it is true, this whole block is
        ' skipped and the registered schema is reused.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("D_DisciplinaTurmaMISIAlunos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The collection starts empty, so the Add calls below fill indexes from 0 upward in
            ' the order written.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' The table is described by three things: the dbo owner, the name
            ' D_DisciplinaTurmaMISIAlunos and the SubSonicProvider data provider.
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkDisciplinaTurmaMisiAlunos As New TableSchema.TableColumn(schema)
            colvarPkDisciplinaTurmaMisiAlunos.ColumnName = "PK_DisciplinaTurmaMISIAlunos"
            ' The key is a 32-bit integer, matching the Integer type of the
            ' Pk_DisciplinaTurmaMISIAlunos property.
            colvarPkDisciplinaTurmaMisiAlunos.DataType = DbType.Int32
            ' Every non-text column here uses MaxLength 0; only the AnsiString columns carry a
            ' length.
            colvarPkDisciplinaTurmaMisiAlunos.MaxLength = 0
            ' The database generates the key, so inserts do not supply it.
            colvarPkDisciplinaTurmaMisiAlunos.AutoIncrement = True
            colvarPkDisciplinaTurmaMisiAlunos.IsNullable = False
            ' Only this column is marked as the primary key, and it is the column that LoadByKey
            ' and Update use to identify the row.
            colvarPkDisciplinaTurmaMisiAlunos.IsPrimaryKey = True
            colvarPkDisciplinaTurmaMisiAlunos.IsForeignKey = False
            colvarPkDisciplinaTurmaMisiAlunos.IsReadOnly = False
            ' This column is added first, so it sits at index 0, the index that
            ' Pk_DisciplinaTurmaMISIAlunosColumn reads.
            schema.Columns.Add(colvarPkDisciplinaTurmaMisiAlunos)

            Dim colvarFkTurma As New TableSchema.TableColumn(schema)
            colvarFkTurma.ColumnName = "FK_Turma"
            ' The four FK columns are Int32 like the key, but their properties read them through
            ' Nullable(Of Integer) because the schema allows null.
            colvarFkTurma.DataType = DbType.Int32
            colvarFkTurma.MaxLength = 0
            colvarFkTurma.AutoIncrement = False
            ' The four FK columns allow null and are not declared as foreign keys, so the schema
            ' defines no relation to other tables.
            colvarFkTurma.IsNullable = True
            colvarFkTurma.IsPrimaryKey = False
            colvarFkTurma.IsForeignKey = False
            colvarFkTurma.IsReadOnly = False
            ' FK_Turma takes index 1; the next three Add calls give FK_OfertaCurricular,
            ' FK_MatrizCurricular and FK_Matricula indexes 2, 3 and 4.
            schema.Columns.Add(colvarFkTurma)

            Dim colvarFkOfertaCurricular As New TableSchema.TableColumn(schema)
            colvarFkOfertaCurricular.ColumnName = "FK_OfertaCurricular"
            colvarFkOfertaCurricular.DataType = DbType.Int32
            colvarFkOfertaCurricular.MaxLength = 0
            colvarFkOfertaCurricular.AutoIncrement = False
            colvarFkOfertaCurricular.IsNullable = True
            colvarFkOfertaCurricular.IsPrimaryKey = False
            colvarFkOfertaCurricular.IsForeignKey = False
            colvarFkOfertaCurricular.IsReadOnly = False
            schema.Columns.Add(colvarFkOfertaCurricular)

            Dim colvarFkMatrizCurricular As New TableSchema.TableColumn(schema)
            colvarFkMatrizCurricular.ColumnName = "FK_MatrizCurricular"
            colvarFkMatrizCurricular.DataType = DbType.Int32
            colvarFkMatrizCurricular.MaxLength = 0
            colvarFkMatrizCurricular.AutoIncrement = False
            colvarFkMatrizCurricular.IsNullable = True
            colvarFkMatrizCurricular.IsPrimaryKey = False
            colvarFkMatrizCurricular.IsForeignKey = False
            colvarFkMatrizCurricular.IsReadOnly = False
            schema.Columns.Add(colvarFkMatrizCurricular)

            Dim colvarFkMatricula As New TableSchema.TableColumn(schema)
            colvarFkMatricula.ColumnName = "FK_Matricula"
            colvarFkMatricula.DataType = DbType.Int32
            colvarFkMatricula.MaxLength = 0
            colvarFkMatricula.AutoIncrement = False
            colvarFkMatricula.IsNullable = True
            colvarFkMatricula.IsPrimaryKey = False
            colvarFkMatricula.IsForeignKey = False
            colvarFkMatricula.IsReadOnly = False
            schema.Columns.Add(colvarFkMatricula)

            Dim colvarParametroDisciplina As New TableSchema.TableColumn(schema)
            colvarParametroDisciplina.ColumnName = "ParametroDisciplina"
            ' AnsiString maps to a non-Unicode column, capped at 100 characters.
            colvarParametroDisciplina.DataType = DbType.AnsiString
            colvarParametroDisciplina.MaxLength = 100
            colvarParametroDisciplina.AutoIncrement = False
            colvarParametroDisciplina.IsNullable = True
            colvarParametroDisciplina.IsPrimaryKey = False
            colvarParametroDisciplina.IsForeignKey = False
            colvarParametroDisciplina.IsReadOnly = False
            ' ParametroDisciplina takes index 5, the index that ParametroDisciplinaColumn reads.
            schema.Columns.Add(colvarParametroDisciplina)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            ' The three audit dates are nullable DateTime columns; their properties read a null as
            ' 1 Jan 1900.
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            ' Indexes 6 to 11 go to the audit pairs in Created, Modified, Deleted order, with the
            ' date before the user name each time.
            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' The user columns are capped at 250 characters.
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            ' DeletedOn is an ordinary nullable date; nothing in this class filters rows on it.
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            ' This is the last column added, at index 11, the highest index any *Column property
            ' reads; a thirteenth column would take index 12.
            schema.Columns.Add(colvarDeletedBy)

            ' BaseSchema is set before the provider registration so that Schema no longer rebuilds
            ' it.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_DisciplinaTurmaMISIAlunos", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' It goes through Schema rather than BaseSchema, so a query can be built before any record
    ''' exists and the schema is built on demand.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' The key is read as a plain Integer, unlike the FK columns, because its column is not
    ''' nullable. Setting it loads nothing; Update sets it so that Save targets that row.
    ''' </summary>
    <XmlAttribute("Pk_DisciplinaTurmaMISIAlunos")> _
    Public Property Pk_DisciplinaTurmaMISIAlunos() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_DisciplinaTurmaMISIAlunos)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DisciplinaTurmaMISIAlunos, value)
        End Set
    End Property

    ''' <summary>
    ''' Fk_TurmaHasValue is XmlIgnore, so XML carries only this Integer: a null FK_Turma serializes
    ''' as 0 and comes back through the setter as a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            ' A null column reads as 0, so 0 and null look the same here. Use Fk_TurmaHasValue to
            ' tell them apart.
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
            If Not myReadValue.HasValue Then
                Return 0
            Else
                Return myReadValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter always stores a non-null value, so setting 0 saves 0. To write null, set
            ' Fk_TurmaHasValue to False instead.
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property
    ''' <summary>
    ''' The getter is HasValue on the nullable read. The setter can clear or fill the column but
    ''' never changes an existing value: with 7 stored, True leaves 7; with null stored, True writes
    ''' 0; False writes null in both cases.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read before the branch so that True only acts when the column
            ' is null.
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
            If value = False Then
                ' Nothing is stored, so afterwards Fk_Turma reads 0 and Fk_TurmaHasValue reads
                ' False.
                SetColumnValue(Columns.Fk_Turma, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                ' The value 0 matches what Fk_Turma already returned for null, so filling the
                ' column does not change what the getter returns.
                SetColumnValue(Columns.Fk_Turma, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property follows the same null-as-0 pattern as Fk_Turma, over FK_OfertaCurricular at
    ''' schema index 2.
    ''' </summary>
    <XmlAttribute("Fk_OfertaCurricular")> _
    Public Property Fk_OfertaCurricular() As Integer
        Get
            ' A null column reads as 0. Check Fk_OfertaCurricularHasValue.
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
            If Not myReadValue.HasValue Then
                Return 0
            Else
                Return myReadValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter stores any Integer as given, including 0; clear the column through
            ' Fk_OfertaCurricularHasValue.
            SetColumnValue(Columns.Fk_OfertaCurricular, value)
        End Set
    End Property
    ''' <summary>
    ''' False clears the column to null; True writes 0 only when the column is null and leaves an
    ''' existing value in place.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_OfertaCurricularHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
            If value = False Then
                SetColumnValue(Columns.Fk_OfertaCurricular, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                SetColumnValue(Columns.Fk_OfertaCurricular, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the same pattern for FK_MatrizCurricular at index 3; the XML form again loses the
    ''' difference between null and 0.
    ''' </summary>
    <XmlAttribute("Fk_MatrizCurricular")> _
    Public Property Fk_MatrizCurricular() As Integer
        Get
            ' A null column reads as 0. Check Fk_MatrizCurricularHasValue.
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
            If Not myReadValue.HasValue Then
                Return 0
            Else
                Return myReadValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatrizCurricular, value)
        End Set
    End Property
    ''' <summary>
    ''' Clearing and filling work as in Fk_TurmaHasValue: null on False, and 0 on True only if the
    ''' column is empty.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MatrizCurricularHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
            If value = False Then
                SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                SetColumnValue(Columns.Fk_MatrizCurricular, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the same null-as-0 pattern for FK_Matricula at index 4.
    ''' </summary>
    <XmlAttribute("Fk_Matricula")> _
    Public Property Fk_Matricula() As Integer
        Get
            ' A null column reads as 0. Check Fk_MatriculaHasValue.
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula)
            If Not myReadValue.HasValue Then
                Return 0
            Else
                Return myReadValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_MatriculaHasValue() As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myReadValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula)
            If value = False Then
                SetColumnValue(Columns.Fk_Matricula, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                ' The column is filled with 0 only when it is empty; a stored value such as 12
                ' stays 12.
                SetColumnValue(Columns.Fk_Matricula, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is read directly as a String, so a null column comes back as Nothing. There is no
    ''' substitute value and no HasValue companion, unlike the integer and date columns.
    ''' </summary>
    <XmlAttribute("ParametroDisciplina")> _
    Public Property ParametroDisciplina() As String
        Get
            Return GetColumnValue(Of String)(Columns.ParametroDisciplina)
        End Get
        Set(ByVal value As String)
            ' The value is stored as given; the schema records a 100-character limit for this
            ' column.
            SetColumnValue(Columns.ParametroDisciplina, value)
        End Set
    End Property

    ''' <summary>
    ''' CreatedOnHasValue is XmlIgnore, so in XML a null CreatedOn appears as 1 Jan 1900 and is read
    ''' back as that date, not as null.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As DateTime
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not myReadValue.HasValue Then
                ' A null date reads as 1 Jan 1900. Writing that value back stores the date, not
                ' null.
                result = New DateTime(1900, 1, 1)
            Else
                result = myReadValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            ' The setter stores any DateTime, including the 1900 substitute; only setting
            ' CreatedOnHasValue to False writes null.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting True on an empty column stores 1 Jan 1900, the same value CreatedOn already returned
    ''' for null, so the visible date does not change and CreatedOnHasValue then reads True.
    ''' </summary>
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
            ' The current value is read first so that an existing date survives a True assignment.
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain String over a nullable 250-character column; a null reads as Nothing.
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
    ''' This follows the same null-as-1900 pattern as CreatedOn, over ModifiedOn at index 8.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim result As DateTime
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not myReadValue.HasValue Then
                ' A null date reads as 1 Jan 1900. Check ModifiedOnHasValue to tell it from a real
                ' date.
                result = New DateTime(1900, 1, 1)
            Else
                result = myReadValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' False clears the column; True fills 1 Jan 1900 only when the column is empty.
    ''' </summary>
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
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreatedBy, this is a nullable string, at index 9, and reads as Nothing when null.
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
    ''' This is the same null-as-1900 pattern over DeletedOn at index 10.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
        Get
            Dim result As DateTime
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn)
            If Not myReadValue.HasValue Then
                ' A null date reads as 1 Jan 1900. Check DeletedOnHasValue to tell it from a real
                ' date.
                result = New DateTime(1900, 1, 1)
            Else
                result = myReadValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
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
            Dim myReadValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn)
            If value = False Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not myReadValue.HasValue Then
                ' As with the other dates, the fill value equals the getter's substitute for null,
                ' 1 Jan 1900.
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last property, over DeletedBy at index 11; a null reads as Nothing.
    ''' </summary>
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

#Region "Columns Struct"
    ''' <summary>
    ''' These are the database column names to use with the query and load members.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A VB Structure needs at least one instance member; the shared names alone would not
        ''' compile.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' Each value must equal the ColumnName set in GetTableSchema, because the properties reach
        ''' their columns through these strings. The field name uses Pk_ while the column name is
        ''' PK_.
        ''' </summary>
        Public Shared Pk_DisciplinaTurmaMISIAlunos As String = "PK_DisciplinaTurmaMISIAlunos"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_OfertaCurricular As String = "FK_OfertaCurricular"
        Public Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
        Public Shared Fk_Matricula As String = "FK_Matricula"
        Public Shared ParametroDisciplina As String = "ParametroDisciplina"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region

#Region "CustomInsert"

    ''' <summary>
    ''' Every argument is stored as given. The integer and date parameters cannot carry null, so 0
    ''' and a date such as 1 Jan 1900 are saved as values, not as null.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varFk_OfertaCurricular As Integer, ByVal varFk_MatrizCurricular As Integer, ByVal varFk_Matricula As Integer, ByVal varParametroDisciplina As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        ' The parameterless constructor builds the schema, applies defaults and marks the item
        ' new, so the Save below inserts a row. The assignments that follow then overwrite each
        ' default.
        Dim item As New DisciplinaTurmaMISIAluno()

        ' Each value goes through the property setter, so 0 is stored as 0; no HasValue flag is
        ' touched, and this method never leaves an integer or date column null.
        item.Fk_Turma = varFk_Turma

        item.Fk_OfertaCurricular = varFk_OfertaCurricular

        item.Fk_MatrizCurricular = varFk_MatrizCurricular

        item.Fk_Matricula = varFk_Matricula

        ' Strings can still carry null, so passing Nothing leaves this column null.
        item.ParametroDisciplina = varParametroDisciplina

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' Outside a web request, the user name for Save comes from the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            ' In a web request, the name comes from the request's user identity and is passed to
            ' Save as the user for this insert.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "CustomUpdate"
    ''' <summary>
    ''' Overwrites every column of the row with this key, including the Created fields. Pass the
    ''' current values to keep them.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_DisciplinaTurmaMISIAlunos As Integer, ByVal varFk_Turma As Integer, ByVal varFk_OfertaCurricular As Integer, ByVal varFk_MatrizCurricular As Integer, ByVal varFk_Matricula As Integer, ByVal varParametroDisciplina As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        ' A fresh instance is used; the existing row is not loaded first.
        Dim item As New DisciplinaTurmaMISIAluno()

        ' The key set here is what ties this fresh instance to the existing row.
        item.Pk_DisciplinaTurmaMISIAlunos = varPk_DisciplinaTurmaMISIAlunos

        ' As in Insert, each setter stores its argument as a value, so 0 and dates replace any
        ' null in the row.
        item.Fk_Turma = varFk_Turma

        item.Fk_OfertaCurricular = varFk_OfertaCurricular

        item.Fk_MatrizCurricular = varFk_MatrizCurricular

        item.Fk_Matricula = varFk_Matricula

        item.ParametroDisciplina = varParametroDisciplina

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' Without this, Save would insert a new row instead of updating the existing one.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            ' The user name is chosen as in Insert: the request's identity when a request exists,
            ' otherwise the thread principal.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each *Column property goes through Schema, so it builds the schema on first use and needs no
    ''' instance.
    ''' </summary>
    Public Shared ReadOnly Property Pk_DisciplinaTurmaMISIAlunosColumn() As TableSchema.TableColumn
        Get
            ' The indexes follow the order in which GetTableSchema adds columns; 0 is the primary
            ' key.
            Return Schema.Columns(0)
        End Get
    End Property

    ''' <summary>
    ''' Index 1 is FK_Turma, the second column added.
    ''' </summary>
    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4 is FK_Matricula: the key is 0, then FK_Turma 1, FK_OfertaCurricular 2,
    ''' FK_MatrizCurricular 3 and this column 4.
    ''' </summary>
    Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ParametroDisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 6 starts the audit columns: CreatedOn 6, CreatedBy 7, ModifiedOn 8, ModifiedBy
            ' 9, DeletedOn 10, DeletedBy 11.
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
            ' Index 11 is the last of the 12 columns that GetTableSchema adds.
            Return Schema.Columns(11)
        End Get
    End Property

End Class
End Namespace
