' Maps one row of the P_ProfessorFalta table, reached through the provider named
' "SubSonicProviderIdentificacao", onto a SubSonic ActiveRecord object. A shared schema of 22
' columns is built once on first use and registered with that provider. Every constructor, the
' Schema property, CreateQuery and the positional column accessors depend on that schema. Typed
' properties read and write values through the base class's GetColumnValue and SetColumnValue,
' turning database nulls into 0, False or 1 January 1900, and paired HasValue properties expose
' and change the real null state. The shared Insert and Update helpers fill a fresh instance from
' their arguments and save it under the current web or thread user name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIDENT
''' <summary>
''' This is an ActiveRecord class which wraps the P_ProfessorFalta table.
''' </summary>
<Serializable()> _
Public Class ProfessorFaltum
    Inherits ActiveRecord(Of ProfessorFaltum)
    ''' <summary>
    ''' Builds the schema first, then applies defaults, then marks the record new so that a later
    ''' Save inserts a row. The schema step comes first so the base class has column definitions to
    ''' work on when defaults are applied.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' When useDatabaseDefaults is True, the base class's ForceDefaults fills the values. When it
    ''' is False, no defaults are applied at all, unlike the parameterless constructor, which always
    ''' runs SetDefaults. In both cases the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Thin wrapper over the base class's SetDefaults. The parameterless, key and column/value
    ''' constructors call it, but the Boolean constructor does not.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Applies defaults and then loads the row whose primary key matches keyID, so loaded values
    ''' overwrite the defaults. MarkNew is not called here, which leaves the new-or-existing state
    ''' to the load.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a record by matching one column against a value. Pass a name from the Columns
    ''' structure, such as Columns.Fk_Professor, whose text "FK_Professor" is the column name the
    ''' schema declares.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared, so Schema can build the table definition before any instance exists. Each
    ''' constructor calls it, and GetTableSchema's IsSchemaInitialized check keeps every call after
    ''' the first from rebuilding anything.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#Region ".ctors and Default Settings"

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' BaseSchema stays Nothing until the first build, so this getter builds lazily. That lets
    ''' CreateQuery and the column accessors run without a prior constructor call.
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
    ''' Declares the columns in a fixed order. The position of each Columns.Add becomes the index
    ''' that the XColumn accessors near the end of the class read, so inserting, removing or
    ''' reordering an Add here shifts what those accessors return.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("P_ProfessorFalta", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' The collection must exist before any column can be added to it.
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            ' Index 0. The primary key is Int32, auto-increment and not nullable, so Insert never
            ' assigns it and the database supplies the value.
            Dim colvarPkProfessorFalta As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarPkProfessorFalta.ColumnName = "PK_ProfessorFalta"
            colvarPkProfessorFalta.DataType = DbType.Int32
            colvarPkProfessorFalta.MaxLength = 0
            colvarPkProfessorFalta.AutoIncrement = True
            colvarPkProfessorFalta.IsNullable = False
            colvarPkProfessorFalta.IsPrimaryKey = True
            colvarPkProfessorFalta.IsForeignKey = False
            colvarPkProfessorFalta.IsReadOnly = False
            tblSchema.Columns.Add(colvarPkProfessorFalta)

            ' Index 1, a nullable DateTime. MaxLength is 0 for every non-string column in this
            ' schema; only the AnsiString columns carry a length.
            Dim colvarDia As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDia.ColumnName = "Dia"
            colvarDia.DataType = DbType.DateTime
            colvarDia.MaxLength = 0
            colvarDia.AutoIncrement = False
            colvarDia.IsNullable = True
            colvarDia.IsPrimaryKey = False
            colvarDia.IsForeignKey = False
            colvarDia.IsReadOnly = False
            tblSchema.Columns.Add(colvarDia)

            ' Index 2. The value is kept as AnsiString text of at most 10 characters, not as a
            ' date or time type.
            Dim colvarHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarHoraInicio.ColumnName = "HoraInicio"
            colvarHoraInicio.DataType = DbType.AnsiString
            colvarHoraInicio.MaxLength = 10
            colvarHoraInicio.AutoIncrement = False
            colvarHoraInicio.IsNullable = True
            colvarHoraInicio.IsPrimaryKey = False
            colvarHoraInicio.IsForeignKey = False
            colvarHoraInicio.IsReadOnly = False
            tblSchema.Columns.Add(colvarHoraInicio)

            ' Index 3, declared like HoraInicio as nullable AnsiString with a length of 10.
            Dim colvarHoraTermo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarHoraTermo.ColumnName = "HoraTermo"
            colvarHoraTermo.DataType = DbType.AnsiString
            colvarHoraTermo.MaxLength = 10
            colvarHoraTermo.AutoIncrement = False
            colvarHoraTermo.IsNullable = True
            colvarHoraTermo.IsPrimaryKey = False
            colvarHoraTermo.IsForeignKey = False
            colvarHoraTermo.IsReadOnly = False
            tblSchema.Columns.Add(colvarHoraTermo)

            ' Index 4, a nullable Int32.
            Dim colvarNumeroTurno As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarNumeroTurno.ColumnName = "NumeroTurno"
            colvarNumeroTurno.DataType = DbType.Int32
            colvarNumeroTurno.MaxLength = 0
            colvarNumeroTurno.AutoIncrement = False
            colvarNumeroTurno.IsNullable = True
            colvarNumeroTurno.IsPrimaryKey = False
            colvarNumeroTurno.IsForeignKey = False
            colvarNumeroTurno.IsReadOnly = False
            tblSchema.Columns.Add(colvarNumeroTurno)

            ' Index 5, nullable AnsiString up to 255 characters.
            Dim colvarGrupoApoio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarGrupoApoio.ColumnName = "GrupoApoio"
            colvarGrupoApoio.DataType = DbType.AnsiString
            colvarGrupoApoio.MaxLength = 255
            colvarGrupoApoio.AutoIncrement = False
            colvarGrupoApoio.IsNullable = True
            colvarGrupoApoio.IsPrimaryKey = False
            colvarGrupoApoio.IsForeignKey = False
            colvarGrupoApoio.IsReadOnly = False
            tblSchema.Columns.Add(colvarGrupoApoio)

            ' Index 6. This column, the five FK_ columns that follow (indexes 7 to 11) and
            ' FK_Utilizador at index 15 are all nullable Int32 declared with IsForeignKey False,
            ' so this schema records no relation for any of them.
            Dim colvarFk_Professor As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_Professor.ColumnName = "FK_Professor"
            colvarFk_Professor.DataType = DbType.Int32
            colvarFk_Professor.MaxLength = 0
            colvarFk_Professor.AutoIncrement = False
            colvarFk_Professor.IsNullable = True
            colvarFk_Professor.IsPrimaryKey = False
            colvarFk_Professor.IsForeignKey = False
            colvarFk_Professor.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Professor)

            Dim colvarFk_Turma As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_Turma.ColumnName = "FK_Turma"
            colvarFk_Turma.DataType = DbType.Int32
            colvarFk_Turma.MaxLength = 0
            colvarFk_Turma.AutoIncrement = False
            colvarFk_Turma.IsNullable = True
            colvarFk_Turma.IsPrimaryKey = False
            colvarFk_Turma.IsForeignKey = False
            colvarFk_Turma.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Turma)

            Dim colvarFk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_Disciplina.ColumnName = "FK_Disciplina"
            colvarFk_Disciplina.DataType = DbType.Int32
            colvarFk_Disciplina.MaxLength = 0
            colvarFk_Disciplina.AutoIncrement = False
            colvarFk_Disciplina.IsNullable = True
            colvarFk_Disciplina.IsPrimaryKey = False
            colvarFk_Disciplina.IsForeignKey = False
            colvarFk_Disciplina.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Disciplina)

            Dim colvarFk_GrupoOpcaoDisciplinar As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_GrupoOpcaoDisciplinar.ColumnName = "FK_GrupoOpcaoDisciplinar"
            colvarFk_GrupoOpcaoDisciplinar.DataType = DbType.Int32
            colvarFk_GrupoOpcaoDisciplinar.MaxLength = 0
            colvarFk_GrupoOpcaoDisciplinar.AutoIncrement = False
            colvarFk_GrupoOpcaoDisciplinar.IsNullable = True
            colvarFk_GrupoOpcaoDisciplinar.IsPrimaryKey = False
            colvarFk_GrupoOpcaoDisciplinar.IsForeignKey = False
            colvarFk_GrupoOpcaoDisciplinar.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_GrupoOpcaoDisciplinar)

            Dim colvarFk_ActividadeNaoLectiva As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_ActividadeNaoLectiva.ColumnName = "FK_ActividadeNaoLectiva"
            colvarFk_ActividadeNaoLectiva.DataType = DbType.Int32
            colvarFk_ActividadeNaoLectiva.MaxLength = 0
            colvarFk_ActividadeNaoLectiva.AutoIncrement = False
            colvarFk_ActividadeNaoLectiva.IsNullable = True
            colvarFk_ActividadeNaoLectiva.IsPrimaryKey = False
            colvarFk_ActividadeNaoLectiva.IsForeignKey = False
            colvarFk_ActividadeNaoLectiva.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_ActividadeNaoLectiva)

            Dim colvarFk_TipoDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_TipoDisciplina.ColumnName = "FK_TipoDisciplina"
            colvarFk_TipoDisciplina.DataType = DbType.Int32
            colvarFk_TipoDisciplina.MaxLength = 0
            colvarFk_TipoDisciplina.AutoIncrement = False
            colvarFk_TipoDisciplina.IsNullable = True
            colvarFk_TipoDisciplina.IsPrimaryKey = False
            colvarFk_TipoDisciplina.IsForeignKey = False
            colvarFk_TipoDisciplina.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_TipoDisciplina)

            ' Index 12, a nullable Boolean.
            Dim colvarEFalta As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarEFalta.ColumnName = "EFalta"
            colvarEFalta.DataType = DbType.Boolean
            colvarEFalta.MaxLength = 0
            colvarEFalta.AutoIncrement = False
            colvarEFalta.IsNullable = True
            colvarEFalta.IsPrimaryKey = False
            colvarEFalta.IsForeignKey = False
            colvarEFalta.IsReadOnly = False
            tblSchema.Columns.Add(colvarEFalta)

            ' Index 13, a nullable DateTime, handled by its property the same way as Dia.
            Dim colvarDataMaximaRealizacaoSumario As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDataMaximaRealizacaoSumario.ColumnName = "DataMaximaRealizacaoSumario"
            colvarDataMaximaRealizacaoSumario.DataType = DbType.DateTime
            colvarDataMaximaRealizacaoSumario.MaxLength = 0
            colvarDataMaximaRealizacaoSumario.AutoIncrement = False
            colvarDataMaximaRealizacaoSumario.IsNullable = True
            colvarDataMaximaRealizacaoSumario.IsPrimaryKey = False
            colvarDataMaximaRealizacaoSumario.IsForeignKey = False
            colvarDataMaximaRealizacaoSumario.IsReadOnly = False
            tblSchema.Columns.Add(colvarDataMaximaRealizacaoSumario)

            ' Index 14, nullable AnsiString up to 255 characters.
            Dim colvarAplicacao As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarAplicacao.ColumnName = "Aplicacao"
            colvarAplicacao.DataType = DbType.AnsiString
            colvarAplicacao.MaxLength = 255
            colvarAplicacao.AutoIncrement = False
            colvarAplicacao.IsNullable = True
            colvarAplicacao.IsPrimaryKey = False
            colvarAplicacao.IsForeignKey = False
            colvarAplicacao.IsReadOnly = False
            tblSchema.Columns.Add(colvarAplicacao)

            Dim colvarFk_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFk_Utilizador.ColumnName = "FK_Utilizador"
            colvarFk_Utilizador.DataType = DbType.Int32
            colvarFk_Utilizador.MaxLength = 0
            colvarFk_Utilizador.AutoIncrement = False
            colvarFk_Utilizador.IsNullable = True
            colvarFk_Utilizador.IsPrimaryKey = False
            colvarFk_Utilizador.IsForeignKey = False
            colvarFk_Utilizador.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Utilizador)

            ' The six columns from here pair a nullable DateTime with a nullable AnsiString(250)
            ' for each of Created, Modified and Deleted, at indexes 16 to 21.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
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

            ' Storing the schema in BaseSchema is what makes the Schema getter stop rebuilding.
            ' The registration with the provider that follows makes the table name resolvable for
            ' queries.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("P_ProfessorFalta", tblSchema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Reads Schema rather than BaseSchema, so calling this before any instance exists still builds
    ''' the schema first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    ''' <summary>
    ''' Read as a plain Integer rather than a Nullable because the key column is not nullable.
    ''' Setting it is how Update names the row to change. The XML attribute is spelled
    ''' Pk_ProfessorFalta, while the database column is PK_ProfessorFalta.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorFalta")> _
    Public Property Pk_ProfessorFalta() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorFalta)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfessorFalta, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL Dia reads as 1 January 1900, exactly like a row that really stores that date. For
    ''' example, both a NULL row and a row holding 1900-01-01 return the same Date here, so use
    ''' DiaHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("Dia")> _
    Public Property Dia() As Date
        Get
            Dim timeValue As Date
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Dia)
            If result.HasValue Then
                timeValue = result.Value
            Else
                timeValue = New DateTime(1900, 1, 1)
            End If
            Return timeValue
        End Get
        Set(ByVal value As Date)
            ' Assigning any Date always stores a non-null value. Only setting DiaHasValue to False
            ' puts the column back to NULL.
            SetColumnValue(Columns.Dia, value)
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML, so serialized output shows only Dia, which for a NULL column is the 1900
    ''' placeholder. The null state does not survive a round trip through XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DiaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of DateTime))(Columns.Dia).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False always clears the column to Nothing. True stores the 1900-01-01 placeholder
            ' only when the column is currently null. For example, with Dia at 5 March, setting
            ' True changes nothing, while setting False makes Dia read 1900-01-01 and DiaHasValue
            ' read False.
            Dim temp As Nullable(Of Date) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Dia)
            If value = False Then
                SetColumnValue(Columns.Dia, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Dia, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passes the string straight through in both directions, so a NULL column reads as Nothing.
    ''' The 10-character length from the schema is not applied by this property.
    ''' </summary>
    <XmlAttribute("HoraInicio")> _
    Public Property HoraInicio() As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraInicio)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraInicio, value)
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through behaviour as HoraInicio. No check ties this value to HoraInicio.
    ''' </summary>
    <XmlAttribute("HoraTermo")> _
    Public Property HoraTermo() As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraTermo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraTermo, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL NumeroTurno reads as 0, which a stored 0 also returns, so NumeroTurnoHasValue is the
    ''' only way to see the difference.
    ''' </summary>
    <XmlAttribute("NumeroTurno")> _
    Public Property NumeroTurno() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroTurno)
            ' Is Nothing is True for a Nullable with no value. Otherwise the Nullable is unwrapped
            ' to Integer on return. For example, NULL gives 0 and a stored 3 gives 3.
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NumeroTurno, value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rules as DiaHasValue, but the placeholder written when switching from null
    ''' to a value is 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NumeroTurnoHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroTurno).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroTurno)
            If value = False Then
                SetColumnValue(Columns.NumeroTurno, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.NumeroTurno, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through. A NULL column reads as Nothing, with no substitution.
    ''' </summary>
    <XmlAttribute("GrupoApoio")> _
    Public Property GrupoApoio() As String
        Get
            Return GetColumnValue(Of String)(Columns.GrupoApoio)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.GrupoApoio, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL column reads as 0. Callers that treat 0 as "no link" cannot tell a stored 0 from NULL
    ''' without Fk_ProfessorHasValue.
    ''' </summary>
    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False writes NULL. Setting True on a null column writes 0, so the column then holds
    ''' a real 0 rather than NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_ProfessorHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
            If value = False Then
                SetColumnValue(Columns.Fk_Professor, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_Professor, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-0 reading as the other integer columns, here for FK_Turma at schema index 7.
    ''' </summary>
    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports and changes the null state of FK_Turma. Setting True when a value is already present
    ''' leaves that value untouched.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            If value = False Then
                SetColumnValue(Columns.Fk_Turma, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_Turma, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0. Writing through this property always stores a non-null integer.
    ''' </summary>
    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property

    ''' <summary>
    ''' The only way through these properties to return FK_Disciplina to NULL is setting this to
    ''' False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
            If value = False Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_Disciplina, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer view of FK_GrupoOpcaoDisciplinar with NULL shown as 0.
    ''' </summary>
    <XmlAttribute("Fk_GrupoOpcaoDisciplinar")> _
    Public Property Fk_GrupoOpcaoDisciplinar() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_GrupoOpcaoDisciplinar)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, value)
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the other integer HasValue pairs. True on a null column stores 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_GrupoOpcaoDisciplinarHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_GrupoOpcaoDisciplinar).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_GrupoOpcaoDisciplinar)
            If value = False Then
                SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0 for FK_ActividadeNaoLectiva, schema index 10.
    ''' </summary>
    <XmlAttribute("Fk_ActividadeNaoLectiva")> _
    Public Property Fk_ActividadeNaoLectiva() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActividadeNaoLectiva)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ActividadeNaoLectiva, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears FK_ActividadeNaoLectiva. True fills it with 0 only if it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_ActividadeNaoLectivaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActividadeNaoLectiva).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActividadeNaoLectiva)
            If value = False Then
                SetColumnValue(Columns.Fk_ActividadeNaoLectiva, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_ActividadeNaoLectiva, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer view of FK_TipoDisciplina, the last of the consecutive FK_ columns at index 11.
    ''' </summary>
    <XmlAttribute("Fk_TipoDisciplina")> _
    Public Property Fk_TipoDisciplina() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoDisciplina)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoDisciplina, value)
        End Set
    End Property

    ''' <summary>
    ''' Null-state switch for FK_TipoDisciplina, with the same False-clears and True-fills-with-0
    ''' rules.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TipoDisciplinaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoDisciplina).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoDisciplina)
            If value = False Then
                SetColumnValue(Columns.Fk_TipoDisciplina, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_TipoDisciplina, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL EFalta reads as False, the same as a stored False, so EFaltaHasValue is needed to
    ''' tell "not recorded" from "recorded as False".
    ''' </summary>
    <XmlAttribute("EFalta")> _
    Public Property EFalta() As Boolean
        Get
            Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.EFalta)
            Return If(result Is Nothing, False, result)
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.EFalta, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a null column stores False as the placeholder. The Boolean then reads the
    ''' same as before, but EFaltaHasValue now reports True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property EFaltaHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Boolean))(Columns.EFalta).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.EFalta)
            If value = False Then
                SetColumnValue(Columns.EFalta, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.EFalta, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handled like Dia: NULL reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("DataMaximaRealizacaoSumario")> _
    Public Property DataMaximaRealizacaoSumario() As Date
        Get
            Dim timeValue As Date
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMaximaRealizacaoSumario)
            If result.HasValue Then
                timeValue = result.Value
            Else
                timeValue = New DateTime(1900, 1, 1)
            End If
            Return timeValue
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DataMaximaRealizacaoSumario, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False writes NULL. Setting True on a null column writes 1900-01-01, which then
    ''' counts as a real value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataMaximaRealizacaoSumarioHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMaximaRealizacaoSumario).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Date) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMaximaRealizacaoSumario)
            If value = False Then
                SetColumnValue(Columns.DataMaximaRealizacaoSumario, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.DataMaximaRealizacaoSumario, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through. The schema limit of 255 characters is not applied here.
    ''' </summary>
    <XmlAttribute("Aplicacao")> _
    Public Property Aplicacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Aplicacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Aplicacao, value)
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0 for FK_Utilizador, schema index 15, which sits apart from the other FK_
    ''' columns.
    ''' </summary>
    <XmlAttribute("Fk_Utilizador")> _
    Public Property Fk_Utilizador() As Integer
        Get
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
            Return If(result Is Nothing, 0, result)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Utilizador, value)
        End Set
    End Property

    ''' <summary>
    ''' Null-state switch for FK_Utilizador. True only fills it with 0 when it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_UtilizadorHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
            If value = False Then
                SetColumnValue(Columns.Fk_Utilizador, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.Fk_Utilizador, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL CreatedOn reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            Dim timeValue As Date
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If result.HasValue Then
                timeValue = result.Value
            Else
                timeValue = New DateTime(1900, 1, 1)
            End If
            Return timeValue
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as the other date HasValue properties, using the 1900-01-01 placeholder.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Date) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through, at most 250 characters in the schema.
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
    ''' A NULL ModifiedOn reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As Date
        Get
            Dim timeValue As Date
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If result.HasValue Then
                timeValue = result.Value
            Else
                timeValue = New DateTime(1900, 1, 1)
            End If
            Return timeValue
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears ModifiedOn. True fills it with 1900-01-01 only when it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Date) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through for ModifiedBy.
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
    ''' A NULL DeletedOn reads as 1 January 1900, so a record that was never deleted and one stamped
    ''' with that date look alike here. DeletedOnHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As Date
        Get
            Dim timeValue As Date
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If result.HasValue Then
                timeValue = result.Value
            Else
                timeValue = New DateTime(1900, 1, 1)
            End If
            Return timeValue
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports and changes whether DeletedOn holds a value. False writes NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If (GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn).HasValue) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Nullable(Of Date) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If value = False Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value = True And temp.HasValue = False Then
                SetColumnValue(Columns.DeletedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through for the last column, at schema index 21.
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

#Region "Methods"
#End Region

    ''' <summary>
    ''' Uses the parameterless constructor, so the item is marked new and Save inserts a row, with
    ''' the key left to the database's auto-increment. The integer, date and Boolean parameters are
    ''' not Nullable, so this helper never writes NULL to those columns. For example, passing 0 for
    ''' varFk_Turma stores 0, and Fk_TurmaHasValue then reads True. Only the string parameters can
    ''' carry Nothing.
    ''' </summary>
    Public Shared Sub Insert(ByVal varDia As Date, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varNumeroTurno As Integer, ByVal varGrupoApoio As String, ByVal varFk_Professor As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_GrupoOpcaoDisciplinar As Integer, ByVal varFk_ActividadeNaoLectiva As Integer, ByVal varFk_TipoDisciplina As Integer, ByVal varEFalta As Boolean, ByVal varDataMaximaRealizacaoSumario As Date, ByVal varAplicacao As String, ByVal varFk_Utilizador As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
        Dim item As New ProfessorFaltum()

        item.Dia = varDia
        item.HoraInicio = varHoraInicio
        item.HoraTermo = varHoraTermo
        item.NumeroTurno = varNumeroTurno
        item.GrupoApoio = varGrupoApoio
        item.Fk_Professor = varFk_Professor
        item.Fk_Turma = varFk_Turma
        item.Fk_Disciplina = varFk_Disciplina
        item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
        item.Fk_ActividadeNaoLectiva = varFk_ActividadeNaoLectiva
        item.Fk_TipoDisciplina = varFk_TipoDisciplina
        item.EFalta = varEFalta
        item.DataMaximaRealizacaoSumario = varDataMaximaRealizacaoSumario
        item.Aplicacao = varAplicacao
        item.Fk_Utilizador = varFk_Utilizador
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy

        ' Picks the user name passed to Save. Inside a web request it comes from the request's
        ' user identity; otherwise it comes from the current thread's principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds an unloaded instance, puts the target key into Pk_ProfessorFalta and assigns all 21
    ''' data columns before saving. Every field is therefore replaced with the passed value,
    ''' including CreatedOn and CreatedBy, so callers must pass the current values of any fields
    ''' they do not mean to change. As with Insert, NULL cannot be written to the non-string columns
    ''' this way.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorFalta As Integer, ByVal varDia As Date, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varNumeroTurno As Integer, ByVal varGrupoApoio As String, ByVal varFk_Professor As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_GrupoOpcaoDisciplinar As Integer, ByVal varFk_ActividadeNaoLectiva As Integer, ByVal varFk_TipoDisciplina As Integer, ByVal varEFalta As Boolean, ByVal varDataMaximaRealizacaoSumario As Date, ByVal varAplicacao As String, ByVal varFk_Utilizador As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
        Dim item As New ProfessorFaltum()

        item.Pk_ProfessorFalta = varPk_ProfessorFalta
        item.Dia = varDia
        item.HoraInicio = varHoraInicio
        item.HoraTermo = varHoraTermo
        item.NumeroTurno = varNumeroTurno
        item.GrupoApoio = varGrupoApoio
        item.Fk_Professor = varFk_Professor
        item.Fk_Turma = varFk_Turma
        item.Fk_Disciplina = varFk_Disciplina
        item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
        item.Fk_ActividadeNaoLectiva = varFk_ActividadeNaoLectiva
        item.Fk_TipoDisciplina = varFk_TipoDisciplina
        item.EFalta = varEFalta
        item.DataMaximaRealizacaoSumario = varDataMaximaRealizacaoSumario
        item.Aplicacao = varAplicacao
        item.Fk_Utilizador = varFk_Utilizador
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy

        ' The constructor marked the item new. Clearing that flag makes Save update the row
        ' identified by varPk_ProfessorFalta; without it, Save would insert a new row instead.
        item.IsNew = False

        ' Same user-name choice as in Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


#Region "Columns Struct"
    ''' <summary>
    ''' The accessors in this region index Schema.Columns by position. Index 0 here is the first Add
    ''' in GetTableSchema, and each later accessor counts one Add further, so both places must
    ''' change together.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property DiaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroTurnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property GrupoApoioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_GrupoOpcaoDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ActividadeNaoLectivaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TipoDisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property EFaltaColumn() As TableSchema.TableColumn
        Get
            ' Index 12 is the thirteenth Add, the Boolean EFalta column.
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property DataMaximaRealizacaoSumarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property AplicacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    ''' <summary>
    ''' Indexes 16 to 21 cover the six Created, Modified and Deleted columns, in the same order as
    ''' they are added in GetTableSchema.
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

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            ' Index 21 is the last of the 22 columns, so the highest valid index here is 21.
            Return Schema.Columns(21)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the column-name strings that the properties pass to GetColumnValue and SetColumnValue.
    ''' Each string must equal the ColumnName set in GetTableSchema.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field meets
        ''' that requirement for a type that otherwise has only shared members.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' The field names follow the property spelling, but the string values follow the database.
        ''' For example, the Pk_ProfessorFalta field holds "PK_ProfessorFalta" and Fk_Professor
        ''' holds "FK_Professor"; the value, not the field name, is what gets matched.
        ''' </summary>
        Public Shared Pk_ProfessorFalta As String = "PK_ProfessorFalta"
        Public Shared Dia As String = "Dia"
        Public Shared HoraInicio As String = "HoraInicio"
        Public Shared HoraTermo As String = "HoraTermo"
        Public Shared NumeroTurno As String = "NumeroTurno"
        Public Shared GrupoApoio As String = "GrupoApoio"
        Public Shared Fk_Professor As String = "FK_Professor"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_Disciplina As String = "FK_Disciplina"
        Public Shared Fk_GrupoOpcaoDisciplinar As String = "FK_GrupoOpcaoDisciplinar"
        Public Shared Fk_ActividadeNaoLectiva As String = "FK_ActividadeNaoLectiva"
        Public Shared Fk_TipoDisciplina As String = "FK_TipoDisciplina"
        Public Shared EFalta As String = "EFalta"
        Public Shared DataMaximaRealizacaoSumario As String = "DataMaximaRealizacaoSumario"
        Public Shared Aplicacao As String = "Aplicacao"
        Public Shared Fk_Utilizador As String = "FK_Utilizador"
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
