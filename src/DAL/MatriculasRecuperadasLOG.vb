Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Serializable lets the runtime serializers handle instances, and the XmlAttribute and XmlIgnore
''' marks on the properties set the XML shape: each column property becomes an attribute, and the
''' HasValue flags are left out. The ActiveRecord base is generic over this class, so any shared
''' state it keeps belongs to this closed type and is not shared with other classes built on the
''' same base.
''' </summary>
<Serializable()> _
Public Class MatriculasRecuperadasLOG
    Inherits ActiveRecord(Of MatriculasRecuperadasLOG)
    ''' <summary>
    ''' Constructor for a new row. The schema is set up first so the defaults have columns to apply
    ''' to. The object is then flagged as new, so Save inserts.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        ' SetDefaults runs through InitSetDefaults after the schema exists and before MarkNew. An
        ' Insert built on this constructor starts from those defaults, then overwrites each column
        ' it assigns.
        InitSetDefaults()
        ' MarkNew is what separates this object from a loaded one. Update reuses this constructor,
        ' so it has to set IsNew back to False before saving.
        MarkNew()
    End Sub
    ''' <summary>
    ''' With True, column values come from the database defaults instead of SetDefaults. With False,
    ''' neither kind of default is applied here. In both cases the object is flagged as new, so Save
    ''' inserts.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' The parameterless constructor and both loading constructors call this wrapper. The Boolean
    ''' constructor does not.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key. Defaults are applied first and are then overwritten by
    ''' the loaded values.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        ' Unlike the two constructors for new rows, this one does not call MarkNew. keyID is typed
        ' Object, so a boxed Integer such as 42 names the row whose PK_MatriculaRecuperadaLOG is
        ' 42.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row matching one column value. columnName should be one of the strings in the
    ''' Columns structure, because that is how columns are named in the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' For example, New(Columns.Fk_Aluno, 17) looks up the FK_Aluno column with the value 17.
        ' Columns.Fk_Aluno holds "FK_Aluno", so the name matches the schema column even though the
        ' field spells it Fk_.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, so the shared schema exists before any column value is
    ''' read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        ' GetTableSchema does work only while IsSchemaInitialized is False. On any other call,
        ' each constructor pays only for that check.
        GetTableSchema()
    End Sub

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Calling Schema before any instance exists still builds and registers the table definition,
    ''' so static queries work on first use.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' A Nothing BaseSchema starts the same build the constructors run. After it,
            ' BaseSchema holds the table that GetTableSchema assigns at the end of its guarded
            ' block.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list only once, guarded by IsSchemaInitialized. The order of the Add calls
    ''' fixes the indexes used by the typed column properties. Each ColumnName must match its string
    ''' in the Columns structure, because every property reads and writes by that name.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' Everything inside, from the table definition to the provider registration, happens only
        ' on a pass where IsSchemaInitialized is False.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim tblSchema As New TableSchema.Table("D_MatriculasRecuperadasLOG", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            ' SchemaName puts the table under the dbo schema, so the qualified name is
            ' dbo.D_MatriculasRecuperadasLOG.
            tblSchema.SchemaName = "dbo"
            'columns

            Dim colvarPk_MatriculaRecuperadaLOG As New TableSchema.TableColumn(tblSchema)
            colvarPk_MatriculaRecuperadaLOG.ColumnName = "PK_MatriculaRecuperadaLOG"
            colvarPk_MatriculaRecuperadaLOG.DataType = DbType.Int32
            colvarPk_MatriculaRecuperadaLOG.MaxLength = 0
            ' This is an identity column, so the database assigns its value on insert. That is why
            ' Insert never sets it and Update needs it passed in.
            colvarPk_MatriculaRecuperadaLOG.AutoIncrement = True
            ' The key is the only column declared non-nullable. Every other column below sets
            ' IsNullable to True, so the schema allows NULL in every column of a row except the
            ' key.
            colvarPk_MatriculaRecuperadaLOG.IsNullable = False
            colvarPk_MatriculaRecuperadaLOG.IsPrimaryKey = True
            colvarPk_MatriculaRecuperadaLOG.IsForeignKey = False
            colvarPk_MatriculaRecuperadaLOG.IsReadOnly = False

            ' Added first, the key sits at index 0, which Pk_MatriculaRecuperadaLOGColumn reads.
            tblSchema.Columns.Add(colvarPk_MatriculaRecuperadaLOG)

            Dim colvarFk_Aluno As New TableSchema.TableColumn(tblSchema)
            colvarFk_Aluno.ColumnName = "FK_Aluno"
            colvarFk_Aluno.DataType = DbType.Int32
            ' Only the four string columns give a length limit. The integer and date columns all
            ' give MaxLength 0.
            colvarFk_Aluno.MaxLength = 0
            colvarFk_Aluno.AutoIncrement = False
            ' The column allows NULL, but Insert and Update both assign it from an Integer
            ' parameter through a setter that takes a plain Integer, so they never hand it NULL.
            colvarFk_Aluno.IsNullable = True
            colvarFk_Aluno.IsPrimaryKey = False
            ' Flagged IsForeignKey = False despite the FK_ prefix, so the schema declares no
            ' relation to another table. Nothing in this class checks that the referenced student,
            ' class or enrollment exists. The same holds for every FK_ column below.
            colvarFk_Aluno.IsForeignKey = False
            colvarFk_Aluno.IsReadOnly = False

            ' Second Add, so index 1, which Fk_AlunoColumn reads.
            tblSchema.Columns.Add(colvarFk_Aluno)

            Dim colvarTipoLOG As New TableSchema.TableColumn(tblSchema)
            colvarTipoLOG.ColumnName = "TipoLOG"
            colvarTipoLOG.DataType = DbType.AnsiString
            ' AnsiString maps to a non-Unicode string column holding at most 255 characters.
            colvarTipoLOG.MaxLength = 255
            colvarTipoLOG.AutoIncrement = False
            colvarTipoLOG.IsNullable = True
            colvarTipoLOG.IsPrimaryKey = False
            colvarTipoLOG.IsForeignKey = False
            colvarTipoLOG.IsReadOnly = False

            ' Index 2. TipoLOG, EnderecoIP, CreatedBy and ModifiedBy are the four text columns. A
            ' caller of Insert or Update can give NULL only to these, by passing Nothing.
            tblSchema.Columns.Add(colvarTipoLOG)

            ' The six Turma columns follow one pattern. The Antiga slots 1 to 3 sit at indexes 3
            ' to 5, then the Nova slots 1 to 3 at indexes 6 to 8. All six are nullable Int32 with
            ' the same flags.
            Dim colvarFk_Turma1Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma1Antiga.ColumnName = "FK_Turma1Antiga"
            colvarFk_Turma1Antiga.DataType = DbType.Int32
            colvarFk_Turma1Antiga.MaxLength = 0
            colvarFk_Turma1Antiga.AutoIncrement = False
            colvarFk_Turma1Antiga.IsNullable = True
            colvarFk_Turma1Antiga.IsPrimaryKey = False
            colvarFk_Turma1Antiga.IsForeignKey = False
            colvarFk_Turma1Antiga.IsReadOnly = False

            ' Index 3, read by Fk_Turma1AntigaColumn. Any reordering among these six Adds would
            ' silently swap which slot a typed column property returns.
            tblSchema.Columns.Add(colvarFk_Turma1Antiga)

            Dim colvarFk_Turma2Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma2Antiga.ColumnName = "FK_Turma2Antiga"
            colvarFk_Turma2Antiga.DataType = DbType.Int32
            colvarFk_Turma2Antiga.MaxLength = 0
            colvarFk_Turma2Antiga.AutoIncrement = False
            colvarFk_Turma2Antiga.IsNullable = True
            colvarFk_Turma2Antiga.IsPrimaryKey = False
            colvarFk_Turma2Antiga.IsForeignKey = False
            colvarFk_Turma2Antiga.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Turma2Antiga)

            Dim colvarFk_Turma3Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma3Antiga.ColumnName = "FK_Turma3Antiga"
            colvarFk_Turma3Antiga.DataType = DbType.Int32
            colvarFk_Turma3Antiga.MaxLength = 0
            colvarFk_Turma3Antiga.AutoIncrement = False
            colvarFk_Turma3Antiga.IsNullable = True
            colvarFk_Turma3Antiga.IsPrimaryKey = False
            colvarFk_Turma3Antiga.IsForeignKey = False
            colvarFk_Turma3Antiga.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Turma3Antiga)

            ' The first Nova slot follows the three Antiga slots, at index 6.
            Dim colvarFk_Turma1Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma1Nova.ColumnName = "FK_Turma1Nova"
            colvarFk_Turma1Nova.DataType = DbType.Int32
            colvarFk_Turma1Nova.MaxLength = 0
            colvarFk_Turma1Nova.AutoIncrement = False
            colvarFk_Turma1Nova.IsNullable = True
            colvarFk_Turma1Nova.IsPrimaryKey = False
            colvarFk_Turma1Nova.IsForeignKey = False
            colvarFk_Turma1Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Turma1Nova)

            Dim colvarFk_Turma2Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma2Nova.ColumnName = "FK_Turma2Nova"
            colvarFk_Turma2Nova.DataType = DbType.Int32
            colvarFk_Turma2Nova.MaxLength = 0
            colvarFk_Turma2Nova.AutoIncrement = False
            colvarFk_Turma2Nova.IsNullable = True
            colvarFk_Turma2Nova.IsPrimaryKey = False
            colvarFk_Turma2Nova.IsForeignKey = False
            colvarFk_Turma2Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Turma2Nova)

            Dim colvarFk_Turma3Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma3Nova.ColumnName = "FK_Turma3Nova"
            colvarFk_Turma3Nova.DataType = DbType.Int32
            colvarFk_Turma3Nova.MaxLength = 0
            colvarFk_Turma3Nova.AutoIncrement = False
            colvarFk_Turma3Nova.IsNullable = True
            colvarFk_Turma3Nova.IsPrimaryKey = False
            colvarFk_Turma3Nova.IsForeignKey = False
            colvarFk_Turma3Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Turma3Nova)

            ' The six Matricula columns repeat the Turma layout. The Antiga slots 1 to 3 sit at
            ' indexes 9 to 11 and the Nova slots 1 to 3 at indexes 12 to 14.
            Dim colvarFk_Matricula1Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula1Antiga.ColumnName = "FK_Matricula1Antiga"
            colvarFk_Matricula1Antiga.DataType = DbType.Int32
            colvarFk_Matricula1Antiga.MaxLength = 0
            colvarFk_Matricula1Antiga.AutoIncrement = False
            colvarFk_Matricula1Antiga.IsNullable = True
            colvarFk_Matricula1Antiga.IsPrimaryKey = False
            colvarFk_Matricula1Antiga.IsForeignKey = False
            colvarFk_Matricula1Antiga.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula1Antiga)

            Dim colvarFk_Matricula2Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula2Antiga.ColumnName = "FK_Matricula2Antiga"
            colvarFk_Matricula2Antiga.DataType = DbType.Int32
            colvarFk_Matricula2Antiga.MaxLength = 0
            colvarFk_Matricula2Antiga.AutoIncrement = False
            colvarFk_Matricula2Antiga.IsNullable = True
            colvarFk_Matricula2Antiga.IsPrimaryKey = False
            colvarFk_Matricula2Antiga.IsForeignKey = False
            colvarFk_Matricula2Antiga.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula2Antiga)

            Dim colvarFk_Matricula3Antiga As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula3Antiga.ColumnName = "FK_Matricula3Antiga"
            colvarFk_Matricula3Antiga.DataType = DbType.Int32
            colvarFk_Matricula3Antiga.MaxLength = 0
            colvarFk_Matricula3Antiga.AutoIncrement = False
            colvarFk_Matricula3Antiga.IsNullable = True
            colvarFk_Matricula3Antiga.IsPrimaryKey = False
            colvarFk_Matricula3Antiga.IsForeignKey = False
            colvarFk_Matricula3Antiga.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula3Antiga)

            ' The first Matricula Nova slot lands at index 12, after the three Matricula Antiga
            ' slots.
            Dim colvarFk_Matricula1Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula1Nova.ColumnName = "FK_Matricula1Nova"
            colvarFk_Matricula1Nova.DataType = DbType.Int32
            colvarFk_Matricula1Nova.MaxLength = 0
            colvarFk_Matricula1Nova.AutoIncrement = False
            colvarFk_Matricula1Nova.IsNullable = True
            colvarFk_Matricula1Nova.IsPrimaryKey = False
            colvarFk_Matricula1Nova.IsForeignKey = False
            colvarFk_Matricula1Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula1Nova)

            Dim colvarFk_Matricula2Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula2Nova.ColumnName = "FK_Matricula2Nova"
            colvarFk_Matricula2Nova.DataType = DbType.Int32
            colvarFk_Matricula2Nova.MaxLength = 0
            colvarFk_Matricula2Nova.AutoIncrement = False
            colvarFk_Matricula2Nova.IsNullable = True
            colvarFk_Matricula2Nova.IsPrimaryKey = False
            colvarFk_Matricula2Nova.IsForeignKey = False
            colvarFk_Matricula2Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula2Nova)

            Dim colvarFk_Matricula3Nova As New TableSchema.TableColumn(tblSchema)
            colvarFk_Matricula3Nova.ColumnName = "FK_Matricula3Nova"
            colvarFk_Matricula3Nova.DataType = DbType.Int32
            colvarFk_Matricula3Nova.MaxLength = 0
            colvarFk_Matricula3Nova.AutoIncrement = False
            colvarFk_Matricula3Nova.IsNullable = True
            colvarFk_Matricula3Nova.IsPrimaryKey = False
            colvarFk_Matricula3Nova.IsForeignKey = False
            colvarFk_Matricula3Nova.IsReadOnly = False

            tblSchema.Columns.Add(colvarFk_Matricula3Nova)

            ' EnderecoIP is the sixteenth Add, so its index is 15.
            Dim colvarEnderecoIP As New TableSchema.TableColumn(tblSchema)
            colvarEnderecoIP.ColumnName = "EnderecoIP"
            colvarEnderecoIP.DataType = DbType.AnsiString
            ' 255 characters is enough for any textual IPv4 or IPv6 address. The longest IPv6
            ' form, with an embedded IPv4 part, is 45 characters.
            colvarEnderecoIP.MaxLength = 255
            colvarEnderecoIP.AutoIncrement = False
            colvarEnderecoIP.IsNullable = True
            colvarEnderecoIP.IsPrimaryKey = False
            colvarEnderecoIP.IsForeignKey = False
            colvarEnderecoIP.IsReadOnly = False

            tblSchema.Columns.Add(colvarEnderecoIP)

            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are the last four columns, at
            ' indexes 16 to 19. This schema declares them as plain nullable columns and sets no
            ' default on them.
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
            ' CreatedBy and ModifiedBy hold at most 50 characters, so any user name saved here
            ' must fit within that length.
            colvarCreatedBy.MaxLength = 50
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
            ' ModifiedBy has the same 50-character limit as CreatedBy, so a name that fits one
            ' audit column fits the other.
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            ' The last Add gives index 19, the highest one ModifiedByColumn reads. The collection
            ' holds 20 columns in all.
            tblSchema.Columns.Add(colvarModifiedBy)

            ' BaseSchema is assigned before the provider registration, and from then on Schema
            ' returns it without rebuilding.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_MatriculasRecuperadasLOG", tblSchema)
        End If
    End Sub

#End Region

#Region "Obtendo um objeto da coleção"
    ''' <summary>
    ''' Returns a query limited to this table. The schema is built on first use if no instance has
    ''' done it yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        ' Each call returns a new Query object over the one shared table definition that Schema
        ' returns.
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' The XML attribute names use the property spelling, Pk_ and Fk_, not the database spelling,
    ''' PK_ and FK_. XML from this class therefore does not share names with the table's columns.
    ''' </summary>
    <XmlAttribute("Pk_MatriculaRecuperadaLOG")> _
    Public Property Pk_MatriculaRecuperadaLOG() As Integer
        Get
            ' The key is read as a plain Integer with no NULL mapping, matching its non-nullable
            ' declaration. The Fk_ getters instead go through Integer?.
            Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaRecuperadaLOG)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_MatriculaRecuperadaLOG, value)
        End Set
    End Property

    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            ' A database NULL reads as 0, so this property cannot tell a missing student from a
            ' stored 0. Use Fk_AlunoHasValue when that difference matters. Every Fk_ property
            ' below follows the same rule.
            Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If varFk_Aluno Is Nothing Then
                Return 0
            Else
                ' Here the Integer? is converted to the Integer return type. The Is Nothing test
                ' above keeps that conversion from ever meeting a NULL.
                Return varFk_Aluno
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter takes a plain Integer, so it can only write a value. NULL is reached only
            ' through Fk_AlunoHasValue = False.
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property
    ''' <summary>
    ''' The HasValue flags are not serialized, but Fk_Aluno is. An XML copy of a row whose FK_Aluno
    ''' is NULL therefore shows 0, the same as a stored 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            ' This reads the raw Integer? value, so a stored 0 reports True and only NULL reports
            ' False.
            If GetColumnValue(Of Integer?)(Columns.Fk_Aluno) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            ' Setting HasValue to False writes NULL. Setting it to True writes 0 only when the
            ' column is currently NULL, and an existing value is left as it is. For example, with
            ' a stored 17, setting True keeps 17. With NULL, setting True gives 0.
            Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Aluno, Nothing)
            Else
                ' Inside this Else branch hasValue is already True, so only the NULL test decides
                ' whether 0 is written.
                If hasValue = True And varFk_Aluno Is Nothing Then
                    SetColumnValue(Columns.Fk_Aluno, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer leaves out an attribute whose string value is Nothing. A row with NULL TipoLOG
    ''' serializes without a TipoLOG attribute, while NULL integer columns still appear as 0.
    ''' </summary>
    <XmlAttribute("TipoLOG")> _
    Public Property TipoLOG() As String
        Get
            ' String columns return Nothing for NULL. Integer and date columns instead turn NULL
            ' into 0 or 1900-01-01.
            Return GetColumnValue(Of String)(Columns.TipoLOG)
        End Get
        Set(ByVal value As String)
            ' Passing Nothing writes NULL. This setter does not check the 255-character limit from
            ' the schema.
            SetColumnValue(Columns.TipoLOG, value)
        End Set
    End Property

    <XmlAttribute("Fk_Turma1Antiga")> _
    Public Property Fk_Turma1Antiga() As Integer
        Get
            ' For example, a row saved with 5 in this slot reads 5, and a row whose
            ' FK_Turma1Antiga is NULL reads 0.
            Dim varFk_Turma1Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma1Antiga)
            If varFk_Turma1Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Turma1Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            ' Writing 0 makes Fk_Turma1AntigaHasValue report True, because 0 is stored rather than
            ' NULL.
            SetColumnValue(Columns.Fk_Turma1Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma1AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma1Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma1Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma1Antiga)
            If hasValue = False Then
                ' Clearing with False writes NULL even over a value set on this object earlier.
                ' For example, 8 becomes NULL, and the getter then reports 0.
                SetColumnValue(Columns.Fk_Turma1Antiga, Nothing)
            Else
                If hasValue = True And varFk_Turma1Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma1Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma2Antiga")> _
    Public Property Fk_Turma2Antiga() As Integer
        Get
            Dim varFk_Turma2Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma2Antiga)
            If varFk_Turma2Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Turma2Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma2Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma2AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma2Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            ' Worked case: the column is NULL and True is set, so 0 is written. Fk_Turma2Antiga
            ' still reads 0, but Fk_Turma2AntigaHasValue now reads True.
            Dim varFk_Turma2Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma2Antiga)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Turma2Antiga, Nothing)
            Else
                If hasValue = True And varFk_Turma2Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma2Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma3Antiga")> _
    Public Property Fk_Turma3Antiga() As Integer
        Get
            ' A row loaded with FK_Turma3Antiga 12 reads 12 here. After Fk_Turma3AntigaHasValue =
            ' False on the same object, it reads 0.
            Dim varFk_Turma3Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma3Antiga)
            If varFk_Turma3Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Turma3Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma3Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma3AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma3Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma3Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma3Antiga)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Turma3Antiga, Nothing)
            Else
                If hasValue = True And varFk_Turma3Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma3Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma1Nova")> _
    Public Property Fk_Turma1Nova() As Integer
        Get
            ' The Nova slots read the same way as the Antiga slots. A pair such as Fk_Turma1Antiga
            ' 5 and Fk_Turma1Nova 9 is held in two independent columns.
            Dim varFk_Turma1Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma1Nova)
            If varFk_Turma1Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Turma1Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma1Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma1NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma1Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma1Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma1Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Turma1Nova, Nothing)
            Else
                If hasValue = True And varFk_Turma1Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma1Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma2Nova")> _
    Public Property Fk_Turma2Nova() As Integer
        Get
            Dim varFk_Turma2Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma2Nova)
            If varFk_Turma2Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Turma2Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma2Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma2NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma2Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma2Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma2Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Turma2Nova, Nothing)
            Else
                If hasValue = True And varFk_Turma2Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma2Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma3Nova")> _
    Public Property Fk_Turma3Nova() As Integer
        Get
            Dim varFk_Turma3Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma3Nova)
            If varFk_Turma3Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Turma3Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma3Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma3NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma3Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Turma3Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma3Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Turma3Nova, Nothing)
            Else
                If hasValue = True And varFk_Turma3Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Turma3Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula1Antiga")> _
    Public Property Fk_Matricula1Antiga() As Integer
        Get
            Dim varFk_Matricula1Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Antiga)
            If varFk_Matricula1Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula1Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula1Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula1AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula1Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Antiga)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula1Antiga, Nothing)
            Else
                If hasValue = True And varFk_Matricula1Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula1Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula2Antiga")> _
    Public Property Fk_Matricula2Antiga() As Integer
        Get
            Dim varFk_Matricula2Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Antiga)
            If varFk_Matricula2Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula2Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula2Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula2AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula2Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Antiga)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula2Antiga, Nothing)
            Else
                If hasValue = True And varFk_Matricula2Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula2Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula3Antiga")> _
    Public Property Fk_Matricula3Antiga() As Integer
        Get
            Dim varFk_Matricula3Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Antiga)
            If varFk_Matricula3Antiga Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula3Antiga
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula3Antiga, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula3AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Antiga) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula3Antiga As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Antiga)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula3Antiga, Nothing)
            Else
                If hasValue = True And varFk_Matricula3Antiga Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula3Antiga, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula1Nova")> _
    Public Property Fk_Matricula1Nova() As Integer
        Get
            ' Each Matricula slot is read on its own. Nothing in this class ties a Nova value to
            ' its Antiga counterpart or to any Turma slot.
            Dim varFk_Matricula1Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Nova)
            If varFk_Matricula1Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula1Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula1Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula1NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula1Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula1Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula1Nova, Nothing)
            Else
                If hasValue = True And varFk_Matricula1Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula1Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula2Nova")> _
    Public Property Fk_Matricula2Nova() As Integer
        Get
            Dim varFk_Matricula2Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Nova)
            If varFk_Matricula2Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula2Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula2Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula2NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula2Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula2Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula2Nova, Nothing)
            Else
                If hasValue = True And varFk_Matricula2Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula2Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Matricula3Nova")> _
    Public Property Fk_Matricula3Nova() As Integer
        Get
            Dim varFk_Matricula3Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Nova)
            If varFk_Matricula3Nova Is Nothing Then
                Return 0
            Else
                Return varFk_Matricula3Nova
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula3Nova, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Matricula3NovaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Nova) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varFk_Matricula3Nova As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula3Nova)
            If hasValue = False Then
                SetColumnValue(Columns.Fk_Matricula3Nova, Nothing)
            Else
                If hasValue = True And varFk_Matricula3Nova Is Nothing Then
                    SetColumnValue(Columns.Fk_Matricula3Nova, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("EnderecoIP")> _
    Public Property EnderecoIP() As String
        Get
            Return GetColumnValue(Of String)(Columns.EnderecoIP)
        End Get
        Set(ByVal value As String)
            ' The getter returns Nothing for a NULL column, and this setter stores any string it
            ' gets. There is no address format check or length check here.
            SetColumnValue(Columns.EnderecoIP, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL CreatedOn serializes as the 1 January 1900 value the getter returns, because only
    ''' CreatedOnHasValue, which is not serialized, can tell the two apart.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If varCreatedOn Is Nothing Then
                ' A NULL creation date reads as 1 January 1900 rather than raising an error. Check
                ' CreatedOnHasValue before treating this as a real timestamp.
                Return New DateTime(1900, 1, 1)
            Else
                Return varCreatedOn
            End If
        End Get
        Set(ByVal value As DateTime)
            ' The setter stores any DateTime it is given. A stored New DateTime(1900, 1, 1) reads
            ' the same as NULL, and only CreatedOnHasValue tells them apart.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            ' False writes NULL even when a real date was set on this object just before.
            If hasValue = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If hasValue = True And varCreatedOn Is Nothing Then
                    ' Setting True on a NULL date stores the same 1 January 1900 value that the
                    ' getter already reports for NULL. After the next save, the two states can no
                    ' longer be told apart in the database.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Insert and Update fill CreatedBy from their varCreatedBy argument. That assignment is
    ''' separate from the identity name they pass to Save.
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

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If varModifiedOn Is Nothing Then
                ' A NULL modification date also reads as 1 January 1900. Use ModifiedOnHasValue to
                ' detect a row that was never modified.
                Return New DateTime(1900, 1, 1)
            Else
                Return varModifiedOn
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal hasValue As Boolean)
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If hasValue = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If hasValue = True And varModifiedOn Is Nothing Then
                    ' This is the same placeholder as CreatedOnHasValue uses. A never-modified row
                    ' marked True this way reads 1900-01-01, with ModifiedOnHasValue True.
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
            ' The schema limits this column to 50 characters. This setter does not check that
            ' limit.
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Every nullable integer column is assigned here, so none of them is saved as NULL. A student
    ''' with fewer than three classes or enrollments gets whatever the caller passes for the unused
    ''' slots, typically 0. The key is not set because the identity column generates it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Aluno As Integer _
    , ByVal varTipoLOG As String _
    , ByVal varFk_Turma1Antiga As Integer _
    , ByVal varFk_Turma2Antiga As Integer _
    , ByVal varFk_Turma3Antiga As Integer _
    , ByVal varFk_Turma1Nova As Integer _
    , ByVal varFk_Turma2Nova As Integer _
    , ByVal varFk_Turma3Nova As Integer _
    , ByVal varFk_Matricula1Antiga As Integer _
    , ByVal varFk_Matricula2Antiga As Integer _
    , ByVal varFk_Matricula3Antiga As Integer _
    , ByVal varFk_Matricula1Nova As Integer _
    , ByVal varFk_Matricula2Nova As Integer _
    , ByVal varFk_Matricula3Nova As Integer _
    , ByVal varEnderecoIP As String _
    , ByVal varCreatedOn As DateTime _
    , ByVal varCreatedBy As String _
    , ByVal varModifiedOn As DateTime _
    , ByVal varModifiedBy As String)
        ' The parameterless constructor applies SetDefaults and marks the object new, so the save
        ' below inserts. The key is left for the identity column to generate.
        Dim item As New MatriculasRecuperadasLOG()

        ' Example: Insert(17, tipo, 5, 0, 0, 9, 0, 0, ...) stores FK_Aluno 17, FK_Turma1Antiga 5
        ' and FK_Turma1Nova 9. The four other Turma slots get 0, not NULL.
        item.Fk_Aluno = varFk_Aluno

        item.TipoLOG = varTipoLOG

        item.Fk_Turma1Antiga = varFk_Turma1Antiga

        item.Fk_Turma2Antiga = varFk_Turma2Antiga

        item.Fk_Turma3Antiga = varFk_Turma3Antiga

        item.Fk_Turma1Nova = varFk_Turma1Nova

        item.Fk_Turma2Nova = varFk_Turma2Nova

        item.Fk_Turma3Nova = varFk_Turma3Nova

        item.Fk_Matricula1Antiga = varFk_Matricula1Antiga

        item.Fk_Matricula2Antiga = varFk_Matricula2Antiga

        item.Fk_Matricula3Antiga = varFk_Matricula3Antiga

        item.Fk_Matricula1Nova = varFk_Matricula1Nova

        item.Fk_Matricula2Nova = varFk_Matricula2Nova

        item.Fk_Matricula3Nova = varFk_Matricula3Nova

        ' Of all the parameters, only the four strings can end up NULL, when the caller passes
        ' Nothing. Every Integer and DateTime parameter writes a value.
        item.EnderecoIP = varEnderecoIP

        ' CreatedOn and ModifiedOn are stored exactly as passed. Nothing here fills them from the
        ' clock.
        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        ' ModifiedOn also takes the caller's value on insert, so a new row carries whatever
        ' modification time the caller supplies.
        item.ModifiedOn = varModifiedOn

        ' At this point every column except the key has been assigned from a parameter.
        item.ModifiedBy = varModifiedBy

        ' Inside a web request, the save is attributed to the user of that request. Outside one,
        ' for example on a background thread, the thread's current principal is used instead. Both
        ' Insert and Update rely on this order of checks.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Update takes the key first, then the same 19 column parameters in the same order as Insert.
    ''' Most are Integer, so swapping two slots, for example Turma1Antiga and Turma1Nova, compiles
    ''' and saves with no error.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_MatriculaRecuperadaLOG As Integer _
    , ByVal varFk_Aluno As Integer _
    , ByVal varTipoLOG As String _
    , ByVal varFk_Turma1Antiga As Integer _
    , ByVal varFk_Turma2Antiga As Integer _
    , ByVal varFk_Turma3Antiga As Integer _
    , ByVal varFk_Turma1Nova As Integer _
    , ByVal varFk_Turma2Nova As Integer _
    , ByVal varFk_Turma3Nova As Integer _
    , ByVal varFk_Matricula1Antiga As Integer _
    , ByVal varFk_Matricula2Antiga As Integer _
    , ByVal varFk_Matricula3Antiga As Integer _
    , ByVal varFk_Matricula1Nova As Integer _
    , ByVal varFk_Matricula2Nova As Integer _
    , ByVal varFk_Matricula3Nova As Integer _
    , ByVal varEnderecoIP As String _
    , ByVal varCreatedOn As DateTime _
    , ByVal varCreatedBy As String _
    , ByVal varModifiedOn As DateTime _
    , ByVal varModifiedBy As String)
        ' The existing row is never read before saving, so every column takes exactly the value
        ' passed here, including CreatedOn and CreatedBy. A caller that wants to keep the original
        ' creation data must pass it in again. A caller that passes 0 for a slot stores 0 there,
        ' not NULL.
        Dim item As New MatriculasRecuperadasLOG()

        ' The key is the only value that picks which row gets overwritten, so it must name an
        ' existing row of D_MatriculasRecuperadasLOG.
        item.Pk_MatriculaRecuperadaLOG = varPk_MatriculaRecuperadaLOG

        item.Fk_Aluno = varFk_Aluno

        item.TipoLOG = varTipoLOG

        item.Fk_Turma1Antiga = varFk_Turma1Antiga

        item.Fk_Turma2Antiga = varFk_Turma2Antiga

        item.Fk_Turma3Antiga = varFk_Turma3Antiga

        item.Fk_Turma1Nova = varFk_Turma1Nova

        item.Fk_Turma2Nova = varFk_Turma2Nova

        item.Fk_Turma3Nova = varFk_Turma3Nova

        item.Fk_Matricula1Antiga = varFk_Matricula1Antiga

        item.Fk_Matricula2Antiga = varFk_Matricula2Antiga

        item.Fk_Matricula3Antiga = varFk_Matricula3Antiga

        item.Fk_Matricula1Nova = varFk_Matricula1Nova

        item.Fk_Matricula2Nova = varFk_Matricula2Nova

        item.Fk_Matricula3Nova = varFk_Matricula3Nova

        item.EnderecoIP = varEnderecoIP

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        ' As with CreatedOn, nothing here takes ModifiedOn from the clock. The caller must pass
        ' the time of the change.
        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Setting IsNew to False makes Save issue an UPDATE keyed on Pk_MatriculaRecuperadaLOG
        ' instead of an INSERT. Without this line a second log row would be created with a new
        ' identity value, and the key passed in would be ignored.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_MatriculaRecuperadaLOGColumn() As TableSchema.TableColumn
        Get
            ' These indexes follow the order in which GetTableSchema adds columns, from 0 for the
            ' key to 19 for ModifiedBy. Inserting, removing or reordering a column there shifts
            ' every index after it, and these properties then return the wrong column without any
            ' error.
            Return Schema.Columns(0)
        End Get
    End Property

    ''' <summary>
    ''' Index 1 matches the second Add in GetTableSchema, FK_Aluno.
    ''' </summary>
    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    ''' <summary>
    ''' Index 2 is TipoLOG, the third Add.
    ''' </summary>
    Public Shared ReadOnly Property TipoLOGColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    ''' <summary>
    ''' Indexes 3, 4 and 5 are the Turma Antiga slots in order, so Fk_Turma2AntigaColumn reads index
    ''' 4.
    ''' </summary>
    Public Shared ReadOnly Property Fk_Turma1AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma2AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma3AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    ''' <summary>
    ''' Indexes 6, 7 and 8 are the Turma Nova slots, following the three Antiga slots.
    ''' </summary>
    Public Shared ReadOnly Property Fk_Turma1NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma2NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma3NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    ''' <summary>
    ''' Indexes 9 to 14 hold three Matricula Antiga slots, then three Matricula Nova slots, the same
    ''' layout as the Turma columns.
    ''' </summary>
    Public Shared ReadOnly Property Fk_Matricula1AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Matricula2AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Matricula3AntigaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Matricula1NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Matricula2NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Matricula3NovaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    ''' <summary>
    ''' Index 15 is EnderecoIP, the sixteenth column added.
    ''' </summary>
    Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    ''' <summary>
    ''' Indexes 16 to 19 are the audit columns in the order CreatedOn, CreatedBy, ModifiedOn,
    ''' ModifiedBy.
    ''' </summary>
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' These column-name constants are used by every getter and setter. Each string must match the
    ''' ColumnName set in GetTableSchema. The constant names use "Pk_" and "Fk_", while the database
    ''' names use "PK_" and "FK_".
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' Visual Basic requires a Structure to declare at least one instance field or non-shared
        ''' event. x is the only instance member of Columns.
        ''' </summary>
        Public x As Integer

        ''' <summary>
        ''' Changing one of these strings without the matching ColumnName makes reads and writes of
        ''' that property miss the column.
        ''' </summary>
        Public Shared Pk_MatriculaRecuperadaLOG As String = "PK_MatriculaRecuperadaLOG"
        ''' <summary>
        ''' Fourteen fields differ from their strings only in case: the key, FK_Aluno and the twelve
        ''' Turma and Matricula slots. TipoLOG, EnderecoIP and the four audit names are spelled the
        ''' same in both.
        ''' </summary>
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared TipoLOG As String = "TipoLOG"
        ''' <summary>
        ''' These strings are what GetColumnValue and SetColumnValue receive. For example,
        ''' Fk_Turma1Antiga reads and writes through "FK_Turma1Antiga", which must equal the
        ''' ColumnName given at the fourth Add.
        ''' </summary>
        Public Shared Fk_Turma1Antiga As String = "FK_Turma1Antiga"
        Public Shared Fk_Turma2Antiga As String = "FK_Turma2Antiga"
        Public Shared Fk_Turma3Antiga As String = "FK_Turma3Antiga"
        Public Shared Fk_Turma1Nova As String = "FK_Turma1Nova"
        Public Shared Fk_Turma2Nova As String = "FK_Turma2Nova"
        Public Shared Fk_Turma3Nova As String = "FK_Turma3Nova"
        Public Shared Fk_Matricula1Antiga As String = "FK_Matricula1Antiga"
        Public Shared Fk_Matricula2Antiga As String = "FK_Matricula2Antiga"
        Public Shared Fk_Matricula3Antiga As String = "FK_Matricula3Antiga"
        Public Shared Fk_Matricula1Nova As String = "FK_Matricula1Nova"
        Public Shared Fk_Matricula2Nova As String = "FK_Matricula2Nova"
        Public Shared Fk_Matricula3Nova As String = "FK_Matricula3Nova"
        Public Shared EnderecoIP As String = "EnderecoIP"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure

#End Region
End Class
End Namespace
