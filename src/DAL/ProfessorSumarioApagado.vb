' Maps one row of the dbo.P_ProfessorSumarioApagado table to a SubSonic ActiveRecord object, so
' rows can be created, loaded, edited and saved through typed properties. GetTableSchema builds
' the column layout once, stores it in BaseSchema and registers it with the SubSonicProvider data
' service. Every constructor, the Schema property and CreateQuery pass through that step first.
' The value properties read and write columns by name through the Columns structure, while the
' typed column properties fetch schema columns by position, so both depend on the names and the
' order of the Add calls in GetTableSchema. Insert and Update are shared shortcuts that fill a
' fresh object from their arguments and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed record for the P_ProfessorSumarioApagado table.
''' </summary>
<Serializable()> _
Public Class ProfessorSumarioApagado
    Inherits ActiveRecord(Of ProfessorSumarioApagado)

#Region " Schema and Query Accessor  "
    ''' <summary>
    ''' Creates an empty record for insertion. The schema is ensured first so that SetDefaults and
    ''' MarkNew have column definitions to work with. MarkNew flags the object as new, so a later
    ''' Save inserts a row rather than updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. ForceDefaults runs
    ''' only when useDatabaseDefaults is True, so passing False skips both default steps before the
    ''' record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Shared by the parameterless, key and column-value constructors so they apply defaults the
    ''' same way. The Boolean constructor deliberately goes around it.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row whose primary key equals keyID. Defaults are applied first and the
    ''' load runs last, so values read from the database take the place of the defaults. The object
    ''' is not marked new here.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching one column to a value. columnName is a database column name, such as
    ''' the strings held in the Columns structure (for example "FK_Sumario"), not a property name
    ''' such as Fk_Sumario.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called at the start of every constructor and on demand by Schema. The real work in
    ''' GetTableSchema is guarded, so calls after the first do not rebuild anything.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    ''' <summary>
    ''' Shared entry point for the table definition. If BaseSchema is still Nothing, the definition
    ''' is built on the spot, so the typed column properties and CreateQuery work even before any
    ''' instance has been created.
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
        ' The guard stops the columns from being rebuilt and the schema from being registered with
        ' the provider a second time on later calls.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("P_ProfessorSumarioApagado", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The column collection starts empty, so the order of the Add calls below fixes each
            ' column's index. The typed column properties near the end of the class read columns
            ' by that index.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colPk_ProfessorSumarioApagado As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' Primary key. AutoIncrement means the database assigns the value on insert, which is
            ' why Insert never sets it and Update must receive it as an argument.
            colPk_ProfessorSumarioApagado.ColumnName = "PK_ProfessorSumarioApagado"
            colPk_ProfessorSumarioApagado.DataType = DbType.Int32
            colPk_ProfessorSumarioApagado.MaxLength = 0
            colPk_ProfessorSumarioApagado.AutoIncrement = True
            ' The key is the only column declared non-nullable. Every other column below is
            ' nullable.
            colPk_ProfessorSumarioApagado.IsNullable = False
            colPk_ProfessorSumarioApagado.IsPrimaryKey = True
            colPk_ProfessorSumarioApagado.IsForeignKey = False
            colPk_ProfessorSumarioApagado.IsReadOnly = False
            schemaTable.Columns.Add(colPk_ProfessorSumarioApagado)

            Dim colFk_Sumario As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' None of the FK_ columns is flagged with IsForeignKey, so the schema records no
            ' relations. These columns are exposed only as plain integers.
            colFk_Sumario.ColumnName = "FK_Sumario"
            colFk_Sumario.DataType = DbType.Int32
            colFk_Sumario.MaxLength = 0
            colFk_Sumario.AutoIncrement = False
            colFk_Sumario.IsNullable = True
            colFk_Sumario.IsPrimaryKey = False
            colFk_Sumario.IsForeignKey = False
            colFk_Sumario.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Sumario)

            Dim colFk_Professor As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_Professor.ColumnName = "FK_Professor"
            colFk_Professor.DataType = DbType.Int32
            colFk_Professor.MaxLength = 0
            colFk_Professor.AutoIncrement = False
            colFk_Professor.IsNullable = True
            colFk_Professor.IsPrimaryKey = False
            colFk_Professor.IsForeignKey = False
            colFk_Professor.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Professor)

            Dim colDataSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colDataSumario.ColumnName = "DataSumario"
            ' Its property reports a NULL date as 1 January 1900 rather than throwing or returning
            ' DateTime.MinValue.
            colDataSumario.DataType = DbType.DateTime
            colDataSumario.MaxLength = 0
            colDataSumario.AutoIncrement = False
            colDataSumario.IsNullable = True
            colDataSumario.IsPrimaryKey = False
            colDataSumario.IsForeignKey = False
            colDataSumario.IsReadOnly = False
            schemaTable.Columns.Add(colDataSumario)

            Dim colFk_TempoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_TempoLectivo.ColumnName = "FK_TempoLectivo"
            colFk_TempoLectivo.DataType = DbType.Int32
            colFk_TempoLectivo.MaxLength = 0
            colFk_TempoLectivo.AutoIncrement = False
            colFk_TempoLectivo.IsNullable = True
            colFk_TempoLectivo.IsPrimaryKey = False
            colFk_TempoLectivo.IsForeignKey = False
            colFk_TempoLectivo.IsReadOnly = False
            schemaTable.Columns.Add(colFk_TempoLectivo)

            Dim colFk_Turma As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_Turma.ColumnName = "FK_Turma"
            colFk_Turma.DataType = DbType.Int32
            colFk_Turma.MaxLength = 0
            colFk_Turma.AutoIncrement = False
            colFk_Turma.IsNullable = True
            colFk_Turma.IsPrimaryKey = False
            colFk_Turma.IsForeignKey = False
            colFk_Turma.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Turma)

            Dim colFk_OfertaTurno As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_OfertaTurno.ColumnName = "FK_OfertaTurno"
            colFk_OfertaTurno.DataType = DbType.Int32
            colFk_OfertaTurno.MaxLength = 0
            colFk_OfertaTurno.AutoIncrement = False
            colFk_OfertaTurno.IsNullable = True
            colFk_OfertaTurno.IsPrimaryKey = False
            colFk_OfertaTurno.IsForeignKey = False
            colFk_OfertaTurno.IsReadOnly = False
            schemaTable.Columns.Add(colFk_OfertaTurno)

            Dim colFk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_Disciplina.ColumnName = "FK_Disciplina"
            colFk_Disciplina.DataType = DbType.Int32
            colFk_Disciplina.MaxLength = 0
            colFk_Disciplina.AutoIncrement = False
            colFk_Disciplina.IsNullable = True
            colFk_Disciplina.IsPrimaryKey = False
            colFk_Disciplina.IsForeignKey = False
            colFk_Disciplina.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Disciplina)

            Dim colNumeroSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' This is the ninth column added, so it sits at index 8, which NumeroSumarioColumn
            ' relies on.
            colNumeroSumario.ColumnName = "NumeroSumario"
            colNumeroSumario.DataType = DbType.Int32
            colNumeroSumario.MaxLength = 0
            colNumeroSumario.AutoIncrement = False
            colNumeroSumario.IsNullable = True
            colNumeroSumario.IsPrimaryKey = False
            colNumeroSumario.IsForeignKey = False
            colNumeroSumario.IsReadOnly = False
            schemaTable.Columns.Add(colNumeroSumario)

            Dim colDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colDescricao.ColumnName = "Descricao"
            colDescricao.DataType = DbType.AnsiString
            ' Integer.MaxValue marks an unbounded text column, unlike the 50- and 255-character
            ' limits on the other string columns.
            colDescricao.MaxLength = Integer.MaxValue
            colDescricao.AutoIncrement = False
            colDescricao.IsNullable = True
            colDescricao.IsPrimaryKey = False
            colDescricao.IsForeignKey = False
            colDescricao.IsReadOnly = False
            schemaTable.Columns.Add(colDescricao)

            Dim colFk_DistribuicaoModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_DistribuicaoModulo.ColumnName = "FK_DistribuicaoModulo"
            colFk_DistribuicaoModulo.DataType = DbType.Int32
            colFk_DistribuicaoModulo.MaxLength = 0
            colFk_DistribuicaoModulo.AutoIncrement = False
            colFk_DistribuicaoModulo.IsNullable = True
            colFk_DistribuicaoModulo.IsPrimaryKey = False
            colFk_DistribuicaoModulo.IsForeignKey = False
            colFk_DistribuicaoModulo.IsReadOnly = False
            schemaTable.Columns.Add(colFk_DistribuicaoModulo)

            Dim colHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colHoraInicio.ColumnName = "HoraInicio"
            ' Start and end times are kept as text of up to 50 characters rather than as dates, so
            ' no time parsing happens at this layer.
            colHoraInicio.DataType = DbType.AnsiString
            colHoraInicio.MaxLength = 50
            colHoraInicio.AutoIncrement = False
            colHoraInicio.IsNullable = True
            colHoraInicio.IsPrimaryKey = False
            colHoraInicio.IsForeignKey = False
            colHoraInicio.IsReadOnly = False
            schemaTable.Columns.Add(colHoraInicio)

            Dim colHoraFim As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colHoraFim.ColumnName = "HoraFim"
            colHoraFim.DataType = DbType.AnsiString
            colHoraFim.MaxLength = 50
            colHoraFim.AutoIncrement = False
            colHoraFim.IsNullable = True
            colHoraFim.IsPrimaryKey = False
            colHoraFim.IsForeignKey = False
            colHoraFim.IsReadOnly = False
            schemaTable.Columns.Add(colHoraFim)

            Dim colFk_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_Utilizador.ColumnName = "FK_Utilizador"
            colFk_Utilizador.DataType = DbType.Int32
            colFk_Utilizador.MaxLength = 0
            colFk_Utilizador.AutoIncrement = False
            colFk_Utilizador.IsNullable = True
            colFk_Utilizador.IsPrimaryKey = False
            colFk_Utilizador.IsForeignKey = False
            colFk_Utilizador.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Utilizador)

            Dim colTipoUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colTipoUtilizador.ColumnName = "TipoUtilizador"
            colTipoUtilizador.DataType = DbType.AnsiString
            ' TipoUtilizador, CreatedBy and ModifiedBy share the 255-character limit.
            colTipoUtilizador.MaxLength = 255
            colTipoUtilizador.AutoIncrement = False
            colTipoUtilizador.IsNullable = True
            colTipoUtilizador.IsPrimaryKey = False
            colTipoUtilizador.IsForeignKey = False
            colTipoUtilizador.IsReadOnly = False
            schemaTable.Columns.Add(colTipoUtilizador)

            Dim colEnderecoIP As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colEnderecoIP.ColumnName = "EnderecoIP"
            colEnderecoIP.DataType = DbType.AnsiString
            colEnderecoIP.MaxLength = 50
            colEnderecoIP.AutoIncrement = False
            colEnderecoIP.IsNullable = True
            colEnderecoIP.IsPrimaryKey = False
            colEnderecoIP.IsForeignKey = False
            colEnderecoIP.IsReadOnly = False
            schemaTable.Columns.Add(colEnderecoIP)

            Dim colCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colCreatedOn.ColumnName = "CreatedOn"
            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary nullable columns here.
            ' Insert and Update write whatever values the caller passes for them.
            colCreatedOn.DataType = DbType.DateTime
            colCreatedOn.MaxLength = 0
            colCreatedOn.AutoIncrement = False
            colCreatedOn.IsNullable = True
            colCreatedOn.IsPrimaryKey = False
            colCreatedOn.IsForeignKey = False
            colCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colCreatedOn)

            Dim colCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colCreatedBy.ColumnName = "CreatedBy"
            colCreatedBy.DataType = DbType.AnsiString
            colCreatedBy.MaxLength = 255
            colCreatedBy.AutoIncrement = False
            colCreatedBy.IsNullable = True
            colCreatedBy.IsPrimaryKey = False
            colCreatedBy.IsForeignKey = False
            colCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colCreatedBy)

            Dim colModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colModifiedOn.ColumnName = "ModifiedOn"
            colModifiedOn.DataType = DbType.DateTime
            colModifiedOn.MaxLength = 0
            colModifiedOn.AutoIncrement = False
            colModifiedOn.IsNullable = True
            colModifiedOn.IsPrimaryKey = False
            colModifiedOn.IsForeignKey = False
            colModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colModifiedOn)

            Dim colModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colModifiedBy.ColumnName = "ModifiedBy"
            colModifiedBy.DataType = DbType.AnsiString
            colModifiedBy.MaxLength = 255
            colModifiedBy.AutoIncrement = False
            colModifiedBy.IsNullable = True
            colModifiedBy.IsPrimaryKey = False
            colModifiedBy.IsForeignKey = False
            colModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colModifiedBy)

            Dim colFk_Professor_Deleted As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colFk_Professor_Deleted.ColumnName = "FK_Professor_Deleted"
            ' Another nullable integer, added twenty-first and therefore read back at index 20.
            colFk_Professor_Deleted.DataType = DbType.Int32
            colFk_Professor_Deleted.MaxLength = 0
            colFk_Professor_Deleted.AutoIncrement = False
            colFk_Professor_Deleted.IsNullable = True
            colFk_Professor_Deleted.IsPrimaryKey = False
            colFk_Professor_Deleted.IsForeignKey = False
            colFk_Professor_Deleted.IsReadOnly = False
            schemaTable.Columns.Add(colFk_Professor_Deleted)

            Dim colSumarioNaoNumerado As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colSumarioNaoNumerado.ColumnName = "SumarioNaoNumerado"
            ' The only Boolean column. Its property reports NULL as False.
            colSumarioNaoNumerado.DataType = DbType.Boolean
            colSumarioNaoNumerado.MaxLength = 0
            colSumarioNaoNumerado.AutoIncrement = False
            colSumarioNaoNumerado.IsNullable = True
            colSumarioNaoNumerado.IsPrimaryKey = False
            colSumarioNaoNumerado.IsForeignKey = False
            colSumarioNaoNumerado.IsReadOnly = False
            schemaTable.Columns.Add(colSumarioNaoNumerado)

            ' BaseSchema is assigned only after all 22 columns are in place. From then on Schema
            ' returns it without rebuilding it.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSumarioApagado", schemaTable)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        ' Going through Schema rather than BaseSchema makes sure the definition has been built and
        ' registered before the query is created.
        Return New Query(Schema)
    End Function
#End Region

#Region " Props "
    ''' <summary>
    ''' The key column is non-nullable, so no Nullable wrapper is used. Insert leaves the key unset
    ''' so the database can assign it.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorSumarioApagado")> _
    Public Property Pk_ProfessorSumarioApagado() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSumarioApagado)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfessorSumarioApagado, value)
        End Set
    End Property

    <XmlAttribute("Fk_Sumario")> _
    Public Property Fk_Sumario() As Integer
        Get
            ' A NULL column comes back as Nothing in the Nullable and is reported as 0, so a 0
            ' result cannot be told apart from a missing value. For example, a row with FK_Sumario
            ' NULL reads 0 with Fk_SumarioHasValue False, while a row holding 0 reads 0 with
            ' Fk_SumarioHasValue True.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Sumario)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter takes a plain Integer, so it always stores a value. Putting NULL back
            ' into the column is only possible by setting Fk_SumarioHasValue to False.
            SetColumnValue(Columns.Fk_Sumario, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialized XML. After an XML round trip, a NULL column and
    ''' a stored 0 both appear as 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_SumarioHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Sumario) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Sumario)
            ' Setting False writes NULL. Setting True fills a NULL column with 0 and leaves an
            ' existing value alone. For example, 7 stays 7 when set True, and NULL becomes 0.
            If (Not value) Then
                SetColumnValue(Columns.Fk_Sumario, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Sumario, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As Integer
        Get
            ' Follows the same rule as the other nullable integers: NULL reads as 0, and
            ' Fk_ProfessorHasValue tells a stored 0 apart from NULL.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Professor, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Professor, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataSumario")> _
    Public Property DataSumario() As Date
        Get
            ' A NULL date is reported as the 1900-01-01 sentinel. Callers checking for a missing
            ' date must compare against that value or use DataSumarioHasValue.
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.DataSumario)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DataSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataSumarioHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Date))(Columns.DataSumario) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.DataSumario)
            ' Setting True on a NULL date stores the 1900-01-01 sentinel itself. The getter then
            ' returns the same value it returned for NULL, but HasValue now reports True.
            If (Not value) Then
                SetColumnValue(Columns.DataSumario, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.DataSumario, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Fk_TempoLectivo")> _
    Public Property Fk_TempoLectivo() As Integer
        Get
            ' Same NULL-as-0 mapping. Fk_TempoLectivoHasValue is the only way to see whether the
            ' column is NULL.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_TempoLectivo)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TempoLectivoHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_TempoLectivo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Turning the flag on over an existing value does nothing. Turning it off clears the
            ' column regardless of its current value.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_TempoLectivo)
            If (Not value) Then
                SetColumnValue(Columns.Fk_TempoLectivo, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_TempoLectivo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            ' NULL reads as 0. Writing 0 through this setter stores a real 0, not NULL.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Turma)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Turma) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Turma)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Turma, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Turma, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_OfertaTurno")> _
    Public Property Fk_OfertaTurno() As Integer
        Get
            ' Same nullable-integer pattern as the other FK_ properties, backed by FK_OfertaTurno.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_OfertaTurno)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OfertaTurno, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_OfertaTurnoHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_OfertaTurno) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_OfertaTurno)
            If (Not value) Then
                SetColumnValue(Columns.Fk_OfertaTurno, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_OfertaTurno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina() As Integer
        Get
            ' NULL is reported as 0. Use Fk_DisciplinaHasValue to tell a stored 0 apart from NULL.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Disciplina)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Disciplina) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Disciplina)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Disciplina, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NumeroSumario")> _
    Public Property NumeroSumario() As Integer
        Get
            ' A NULL number reads as 0, so 0 alone does not show whether a number was recorded.
            ' NumeroSumarioHasValue answers that.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.NumeroSumario)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NumeroSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumeroSumarioHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.NumeroSumario) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a NULL column stores 0, so NumeroSumario keeps returning 0 but the
            ' column is no longer NULL.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.NumeroSumario)
            If (Not value) Then
                SetColumnValue(Columns.NumeroSumario, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.NumeroSumario, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
        Get
            ' A string can hold Nothing directly, so string columns need no Nullable wrapper and
            ' get no companion HasValue property.
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property

    <XmlAttribute("Fk_DistribuicaoModulo")> _
    Public Property Fk_DistribuicaoModulo() As Integer
        Get
            ' NULL reads as 0, with Fk_DistribuicaoModuloHasValue alongside to tell the two apart.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_DistribuicaoModulo)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_DistribuicaoModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistribuicaoModuloHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_DistribuicaoModulo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_DistribuicaoModulo)
            If (Not value) Then
                SetColumnValue(Columns.Fk_DistribuicaoModulo, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_DistribuicaoModulo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("HoraInicio")> _
    Public Property HoraInicio() As String
        Get
            ' Returned as stored text. This property enforces no time format, so HoraInicio and
            ' HoraFim can hold any string the caller sets.
            Return GetColumnValue(Of String)(Columns.HoraInicio)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraInicio, value)
        End Set
    End Property

    <XmlAttribute("HoraFim")> _
    Public Property HoraFim() As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraFim)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraFim, value)
        End Set
    End Property

    <XmlAttribute("Fk_Utilizador")> _
    Public Property Fk_Utilizador() As Integer
        Get
            ' Same nullable-integer pattern, backed by FK_Utilizador.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Utilizador)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Utilizador, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_UtilizadorHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Utilizador) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Utilizador)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Utilizador, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Utilizador, 0)
            End If
        End Set
    End Property

    <XmlAttribute("TipoUtilizador")> _
    Public Property TipoUtilizador() As String
        Get
            Return GetColumnValue(Of String)(Columns.TipoUtilizador)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TipoUtilizador, value)
        End Set
    End Property

    <XmlAttribute("EnderecoIP")> _
    Public Property EnderecoIP() As String
        Get
            ' Plain text column. The property passes the value through unchanged.
            Return GetColumnValue(Of String)(Columns.EnderecoIP)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EnderecoIP, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            ' A NULL creation date reads as 1 January 1900, the same sentinel used by DataSumario
            ' and ModifiedOn.
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.CreatedOn)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Date))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.CreatedOn)
            If (Not value) Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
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
    Public Property ModifiedOn() As Date
        Get
            ' NULL reads as 1900-01-01. ModifiedOnHasValue distinguishes NULL from a stored
            ' sentinel date.
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.ModifiedOn)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Date))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Date) = GetColumnValue(Of [Nullable](Of Date))(Columns.ModifiedOn)
            If (Not value) Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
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

    <XmlAttribute("Fk_Professor_Deleted")> _
    Public Property Fk_Professor_Deleted() As Integer
        Get
            ' NULL reads as 0, like the other nullable integers.
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor_Deleted)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor_Deleted, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_Professor_DeletedHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor_Deleted) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Integer) = GetColumnValue(Of [Nullable](Of Integer))(Columns.Fk_Professor_Deleted)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Professor_Deleted, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Professor_Deleted, 0)
            End If
        End Set
    End Property

    <XmlAttribute("SumarioNaoNumerado")> _
    Public Property SumarioNaoNumerado() As Boolean
        Get
            ' NULL reads as False, the same result as a stored False. SumarioNaoNumeradoHasValue
            ' distinguishes the two.
            Dim temp As [Nullable](Of Boolean) = GetColumnValue(Of [Nullable](Of Boolean))(Columns.SumarioNaoNumerado)
            If temp Is Nothing Then
                Return False
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.SumarioNaoNumerado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property SumarioNaoNumeradoHasValue() As Boolean
        Get
            If GetColumnValue(Of [Nullable](Of Boolean))(Columns.SumarioNaoNumerado) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As [Nullable](Of Boolean) = GetColumnValue(Of [Nullable](Of Boolean))(Columns.SumarioNaoNumerado)
            ' Setting True on a NULL column stores False. The getter's result does not change, but
            ' the column stops being NULL.
            If (Not value) Then
                SetColumnValue(Columns.SumarioNaoNumerado, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.SumarioNaoNumerado, False)
            End If
        End Set
    End Property
#End Region

#Region " Insert and Update "
    ''' <summary>
    ''' Creates and saves a new row in one call. Every nullable integer, date and Boolean argument
    ''' is assigned through a non-nullable setter, so this path always writes a value to those
    ''' columns, for example 0 or a date, and never NULL. The generated key is not returned to the
    ''' caller.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Sumario As Integer, ByVal varFk_Professor As Integer, ByVal varDataSumario As Date, ByVal varFk_TempoLectivo As Integer, ByVal varFk_Turma As Integer, ByVal varFk_OfertaTurno As Integer, ByVal varFk_Disciplina As Integer, ByVal varNumeroSumario As Integer, ByVal varDescricao As String, ByVal varFk_DistribuicaoModulo As Integer, ByVal varHoraInicio As String, ByVal varHoraFim As String, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varFk_Professor_Deleted As Integer, ByVal varSumarioNaoNumerado As Boolean)
        ' The parameterless constructor marks the item new, so the Save below inserts a row.
        Dim item As New ProfessorSumarioApagado()

        item.Fk_Sumario = varFk_Sumario
        item.Fk_Professor = varFk_Professor
        item.DataSumario = varDataSumario
        item.Fk_TempoLectivo = varFk_TempoLectivo
        item.Fk_Turma = varFk_Turma
        item.Fk_OfertaTurno = varFk_OfertaTurno
        item.Fk_Disciplina = varFk_Disciplina
        item.NumeroSumario = varNumeroSumario
        item.Descricao = varDescricao
        item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo
        item.HoraInicio = varHoraInicio
        item.HoraFim = varHoraFim
        item.Fk_Utilizador = varFk_Utilizador
        item.TipoUtilizador = varTipoUtilizador
        item.EnderecoIP = varEnderecoIP
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        item.SumarioNaoNumerado = varSumarioNaoNumerado

        ' Inside an ASP.NET request, the web user's name is passed to Save; otherwise the current
        ' thread principal's name is used. The chosen source must carry a principal, because its
        ' Identity.Name is read directly.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites an existing row without loading it first. A blank object is filled from the
    ''' arguments, keyed by varPk_ProfessorSumarioApagado, and saved as an update. All 21 data
    ''' columns are written from the arguments, so callers must pass the current values of any
    ''' fields they do not mean to change.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorSumarioApagado As Integer, ByVal varFk_Sumario As Integer, ByVal varFk_Professor As Integer, ByVal varDataSumario As Date, ByVal varFk_TempoLectivo As Integer, ByVal varFk_Turma As Integer, ByVal varFk_OfertaTurno As Integer, ByVal varFk_Disciplina As Integer, ByVal varNumeroSumario As Integer, ByVal varDescricao As String, ByVal varFk_DistribuicaoModulo As Integer, ByVal varHoraInicio As String, ByVal varHoraFim As String, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varFk_Professor_Deleted As Integer, ByVal varSumarioNaoNumerado As Boolean)
        Dim item As New ProfessorSumarioApagado()

        item.Pk_ProfessorSumarioApagado = varPk_ProfessorSumarioApagado
        item.Fk_Sumario = varFk_Sumario
        item.Fk_Professor = varFk_Professor
        item.DataSumario = varDataSumario
        item.Fk_TempoLectivo = varFk_TempoLectivo
        item.Fk_Turma = varFk_Turma
        item.Fk_OfertaTurno = varFk_OfertaTurno
        item.Fk_Disciplina = varFk_Disciplina
        item.NumeroSumario = varNumeroSumario
        item.Descricao = varDescricao
        item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo
        item.HoraInicio = varHoraInicio
        item.HoraFim = varHoraFim
        item.Fk_Utilizador = varFk_Utilizador
        item.TipoUtilizador = varTipoUtilizador
        item.EnderecoIP = varEnderecoIP
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        item.SumarioNaoNumerado = varSumarioNaoNumerado
        ' Clearing IsNew turns the constructor's new flag off, so Save updates the row with the
        ' given key instead of inserting one.
        item.IsNew = False

        ' Uses the same rule as Insert for choosing the user name handed to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region


#Region " Typed Columns "

    ''' <summary>
    ''' Index 0 matches the first Add in GetTableSchema. All typed column properties use fixed
    ''' positions, so inserting or reordering a column there shifts every index after it.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorSumarioApagadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is FK_Sumario, the second column added.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 3 is DataSumario, the fourth column added.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TempoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaTurnoColumn() As TableSchema.TableColumn
        Get
            ' Index 6 is FK_OfertaTurno, the seventh column added.
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroSumarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
        Get
            ' Index 9 is Descricao, the tenth column added.
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistribuicaoModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
        Get
            ' Index 11 is HoraInicio and index 12 is HoraFim, in the order they were added.
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property HoraFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
        Get
            ' Index 13 is FK_Utilizador, the fourteenth column added.
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property TipoUtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Indices 16 to 19 are the four audit columns, in the order CreatedOn, CreatedBy,
            ' ModifiedOn, ModifiedBy.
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

    Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 20 is FK_Professor_Deleted.
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property SumarioNaoNumeradoColumn() As TableSchema.TableColumn
        Get
            ' Index 21 is SumarioNaoNumerado, the last of the 22 columns.
            Return Schema.Columns(21)
        End Get
    End Property



#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Holds the database column names used by every property accessor. Each string must match the
    ''' ColumnName set in GetTableSchema, including the uppercase PK_ and FK_ prefixes that differ
    ''' from the property names.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, so this field exists
        ''' to make the declaration valid.
        ''' </summary>
        Dim x As Integer

        ''' <summary>
        ''' The database spells this PK_ while the property spells it Pk_. The strings here, not the
        ''' property names, are what reach the database.
        ''' </summary>
        Public Shared Pk_ProfessorSumarioApagado As String = "PK_ProfessorSumarioApagado"
        Public Shared Fk_Sumario As String = "FK_Sumario"
        Public Shared Fk_Professor As String = "FK_Professor"
        Public Shared DataSumario As String = "DataSumario"
        Public Shared Fk_TempoLectivo As String = "FK_TempoLectivo"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_OfertaTurno As String = "FK_OfertaTurno"
        Public Shared Fk_Disciplina As String = "FK_Disciplina"
        Public Shared NumeroSumario As String = "NumeroSumario"
        Public Shared Descricao As String = "Descricao"
        Public Shared Fk_DistribuicaoModulo As String = "FK_DistribuicaoModulo"
        Public Shared HoraInicio As String = "HoraInicio"
        Public Shared HoraFim As String = "HoraFim"
        Public Shared Fk_Utilizador As String = "FK_Utilizador"
        Public Shared TipoUtilizador As String = "TipoUtilizador"
        Public Shared EnderecoIP As String = "EnderecoIP"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Fk_Professor_Deleted As String = "FK_Professor_Deleted"
        ''' <summary>
        ''' This name must match the last column added in GetTableSchema, which the typed column
        ''' properties read at index 21.
        ''' </summary>
        Public Shared SumarioNaoNumerado As String = "SumarioNaoNumerado"

    End Structure
#End Region

End Class
End Namespace
