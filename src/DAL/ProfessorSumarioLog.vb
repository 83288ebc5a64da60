Option Strict Off
Option Explicit On

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace DAL

''' <summary>
''' This is an ActiveRecord class which wraps the P_ProfessorSumarioLog table.
''' </summary>
<Serializable()> _
Public Class ProfessorSumarioLog
    Inherits ActiveRecord(Of ProfessorSumarioLog)
#Region " .ctors and Default Settings "

    ''' <summary>
    ''' The schema must exist before SetDefaults runs. MarkNew comes last so that a later Save
    ''' inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()

        InitSetDefaults()

        ' Because MarkNew follows the defaults, those default values count as the content of a row
        ' not yet in the database. Insert relies on this state. Update builds its item with this
        ' constructor too and then clears IsNew itself before saving.
        MarkNew()
    End Sub

    ''' <summary>
    ''' With useDatabaseDefaults True, column defaults come from ForceDefaults instead of
    ''' SetDefaults. With False, neither runs and the columns start unset. The object is marked new
    ''' in both cases.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        ' Example: New(True) calls SetSQLProps, then ForceDefaults, then MarkNew. New(False) calls
        ' only SetSQLProps and MarkNew. In this class ForceDefaults is called only on the next
        ' line, so this Boolean is the one way to reach it.
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    ''' <summary>
    ''' Called by the parameterless, key and column/value constructors, but not by the Boolean one.
    ''' </summary>
    Private Sub InitSetDefaults()
        ' SetDefaults comes from the ActiveRecord base class, and this wrapper adds no logic of
        ' its own. Changing default handling here changes the parameterless, key and column/value
        ' constructors together.
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are applied before LoadByKey, so loaded values replace them. MarkNew is not called
    ''' here.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        ' keyID is passed on as an Object with no check or conversion here. The column it is
        ' matched against is PK_ProfessorSumarioLog, declared Int32 in GetTableSchema and the only
        ' column marked as primary key.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column. The names in the Columns structure are the ones this schema
    ''' defines.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' columnName is passed through unchecked. A field of the Columns structure, such as
        ' Columns.Fk_Professor, gives a string equal to the schema's ColumnName. A property name
        ' typed by hand, such as Fk_Professor, differs in case from the column FK_Professor.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, so the shared schema is built and registered before any
    ''' column value is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        ' SetSQLProps is Shared and only forwards to GetTableSchema, so it touches no instance
        ' state. Its only effects are the shared schema and that schema's registration with the
        ' provider.
        GetTableSchema()
    End Sub


#End Region


#Region "Schema and Query Accessor"
    ''' <summary>
    ''' The schema is built lazily. The first read builds the shared schema even if no instance has
    ''' been constructed yet, so CreateQuery and the typed column accessors work without an
    ''' instance.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Within this class BaseSchema is assigned only at the end of GetTableSchema, so
            ' Nothing here means the build has not run yet. After it has run, each read returns
            ' the stored object without calling the provider again.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Builds the table description the rest of the class reads. It creates 35
    ''' TableSchema.TableColumn objects, gives each a name, DbType, length and flags, and appends
    ''' them in a fixed order. It then stores the finished table in BaseSchema and adds it to the
    ''' provider.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' This guard makes the build run once. Later calls, from every constructor, do nothing.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("P_ProfessorSumarioLog", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The collection starts empty. Each column below is created with this schema as its
            ' owner and then appended, so the count ends at 35, with indexes 0 to 34.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' The table is P_ProfessorSumarioLog in the dbo schema, bound to the provider named
            ' SubSonicProvider. The schema is registered with that same provider name below.
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_ProfessorSumarioLog As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPk_ProfessorSumarioLog.ColumnName = "PK_ProfessorSumarioLog"
            ' Int32 matches the Integer type of the Pk_ProfessorSumarioLog property and of the key
            ' parameter that Update takes first.
            colvarPk_ProfessorSumarioLog.DataType = DbType.Int32
            ' MaxLength is 0 on every Int32, DateTime and Boolean column in this schema. Only the
            ' AnsiString columns carry a length, which is 50, 255 or Integer.MaxValue.
            colvarPk_ProfessorSumarioLog.MaxLength = 0
            ' The database assigns the key. Insert never sets Pk_ProfessorSumarioLog, and Update
            ' uses it only to pick the row to change.
            colvarPk_ProfessorSumarioLog.AutoIncrement = True
            ' This is the only column with IsNullable False. All 34 others accept NULL, which is
            ' why every Integer, DateTime and Boolean property below has a HasValue companion.
            colvarPk_ProfessorSumarioLog.IsNullable = False
            ' IsPrimaryKey is True here and False on every other column, so a row is identified by
            ' this single integer alone.
            colvarPk_ProfessorSumarioLog.IsPrimaryKey = True
            colvarPk_ProfessorSumarioLog.IsForeignKey = False
            ' IsReadOnly is False on all 35 columns, this auto-increment key included. Within this
            ' class only Update assigns the key, through the Pk_ProfessorSumarioLog setter.
            colvarPk_ProfessorSumarioLog.IsReadOnly = False

            ' The order of these Add calls fixes each column's index in Schema.Columns, and the
            ' typed column accessors depend on those indexes. The primary key is at 0, FK_Sumario
            ' at 1, and so on up to SumarioNaoNumerado at 34.
            schema.Columns.Add(colvarPk_ProfessorSumarioLog)

            Dim colvarFk_Sumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' FK_Sumario has no Inicial counterpart, so it sits alone at index 1, between the key
            ' at 0 and the first Inicial column at 2.
            colvarFk_Sumario.ColumnName = "FK_Sumario"
            colvarFk_Sumario.DataType = DbType.Int32
            colvarFk_Sumario.MaxLength = 0
            colvarFk_Sumario.AutoIncrement = False
            colvarFk_Sumario.IsNullable = True
            colvarFk_Sumario.IsPrimaryKey = False
            ' None of the FK_ columns is declared a foreign key, so the schema holds no relation
            ' from them to other tables. To this class they are plain nullable integers.
            colvarFk_Sumario.IsForeignKey = False
            colvarFk_Sumario.IsReadOnly = False

            schema.Columns.Add(colvarFk_Sumario)

            Dim colvarFk_ProfessorInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Each column with the Inicial suffix is paired with a same-named column without it,
            ' such as FK_ProfessorInicial with FK_Professor, so one log row holds both values of
            ' every field.
            colvarFk_ProfessorInicial.ColumnName = "FK_ProfessorInicial"
            colvarFk_ProfessorInicial.DataType = DbType.Int32
            colvarFk_ProfessorInicial.MaxLength = 0
            colvarFk_ProfessorInicial.AutoIncrement = False
            colvarFk_ProfessorInicial.IsNullable = True
            colvarFk_ProfessorInicial.IsPrimaryKey = False
            colvarFk_ProfessorInicial.IsForeignKey = False
            colvarFk_ProfessorInicial.IsReadOnly = False

            ' FK_ProfessorInicial at index 2 opens a block of eleven Inicial columns that ends
            ' with HoraFimInicial at 12. The matching block without the suffix, FK_Professor at 13
            ' through HoraFim at 23, keeps the same order, so each counterpart sits exactly eleven
            ' positions later.
            schema.Columns.Add(colvarFk_ProfessorInicial)

            Dim colvarDataSumarioInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataSumarioInicial.ColumnName = "DataSumarioInicial"
            colvarDataSumarioInicial.DataType = DbType.DateTime
            colvarDataSumarioInicial.MaxLength = 0
            colvarDataSumarioInicial.AutoIncrement = False
            colvarDataSumarioInicial.IsNullable = True
            colvarDataSumarioInicial.IsPrimaryKey = False
            colvarDataSumarioInicial.IsForeignKey = False
            colvarDataSumarioInicial.IsReadOnly = False

            schema.Columns.Add(colvarDataSumarioInicial)

            Dim colvarFk_TempoLectivoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Index 4; its counterpart FK_TempoLectivo is added at 15, eleven positions later.
            colvarFk_TempoLectivoInicial.ColumnName = "FK_TempoLectivoInicial"
            colvarFk_TempoLectivoInicial.DataType = DbType.Int32
            colvarFk_TempoLectivoInicial.MaxLength = 0
            colvarFk_TempoLectivoInicial.AutoIncrement = False
            colvarFk_TempoLectivoInicial.IsNullable = True
            colvarFk_TempoLectivoInicial.IsPrimaryKey = False
            colvarFk_TempoLectivoInicial.IsForeignKey = False
            colvarFk_TempoLectivoInicial.IsReadOnly = False

            schema.Columns.Add(colvarFk_TempoLectivoInicial)

            Dim colvarFk_TurmaInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_TurmaInicial.ColumnName = "FK_TurmaInicial"
            colvarFk_TurmaInicial.DataType = DbType.Int32
            colvarFk_TurmaInicial.MaxLength = 0
            colvarFk_TurmaInicial.AutoIncrement = False
            colvarFk_TurmaInicial.IsNullable = True
            colvarFk_TurmaInicial.IsPrimaryKey = False
            colvarFk_TurmaInicial.IsForeignKey = False
            colvarFk_TurmaInicial.IsReadOnly = False

            schema.Columns.Add(colvarFk_TurmaInicial)

            Dim colvarFk_OfertaTurnoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_OfertaTurnoInicial.ColumnName = "FK_OfertaTurnoInicial"
            colvarFk_OfertaTurnoInicial.DataType = DbType.Int32
            colvarFk_OfertaTurnoInicial.MaxLength = 0
            colvarFk_OfertaTurnoInicial.AutoIncrement = False
            colvarFk_OfertaTurnoInicial.IsNullable = True
            colvarFk_OfertaTurnoInicial.IsPrimaryKey = False
            colvarFk_OfertaTurnoInicial.IsForeignKey = False
            colvarFk_OfertaTurnoInicial.IsReadOnly = False

            schema.Columns.Add(colvarFk_OfertaTurnoInicial)

            Dim colvarFk_DisciplinaInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_DisciplinaInicial.ColumnName = "FK_DisciplinaInicial"
            colvarFk_DisciplinaInicial.DataType = DbType.Int32
            colvarFk_DisciplinaInicial.MaxLength = 0
            colvarFk_DisciplinaInicial.AutoIncrement = False
            colvarFk_DisciplinaInicial.IsNullable = True
            colvarFk_DisciplinaInicial.IsPrimaryKey = False
            colvarFk_DisciplinaInicial.IsForeignKey = False
            colvarFk_DisciplinaInicial.IsReadOnly = False

            schema.Columns.Add(colvarFk_DisciplinaInicial)

            Dim colvarNumeroSumarioInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumeroSumarioInicial.ColumnName = "NumeroSumarioInicial"
            colvarNumeroSumarioInicial.DataType = DbType.Int32
            colvarNumeroSumarioInicial.MaxLength = 0
            colvarNumeroSumarioInicial.AutoIncrement = False
            colvarNumeroSumarioInicial.IsNullable = True
            colvarNumeroSumarioInicial.IsPrimaryKey = False
            colvarNumeroSumarioInicial.IsForeignKey = False
            colvarNumeroSumarioInicial.IsReadOnly = False

            schema.Columns.Add(colvarNumeroSumarioInicial)

            Dim colvarDescricaoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricaoInicial.ColumnName = "DescricaoInicial"
            colvarDescricaoInicial.DataType = DbType.AnsiString
            ' Integer.MaxValue marks the description as text of unbounded length, not a fixed
            ' size. AnsiString stores non-Unicode characters.
            colvarDescricaoInicial.MaxLength = Integer.MaxValue
            colvarDescricaoInicial.AutoIncrement = False
            colvarDescricaoInicial.IsNullable = True
            colvarDescricaoInicial.IsPrimaryKey = False
            colvarDescricaoInicial.IsForeignKey = False
            colvarDescricaoInicial.IsReadOnly = False

            schema.Columns.Add(colvarDescricaoInicial)

            Dim colvarFk_DistribuicaoModuloInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Index 10, paired with FK_DistribuicaoModulo at 21.
            colvarFk_DistribuicaoModuloInicial.ColumnName = "FK_DistribuicaoModuloInicial"
            colvarFk_DistribuicaoModuloInicial.DataType = DbType.Int32
            colvarFk_DistribuicaoModuloInicial.MaxLength = 0
            colvarFk_DistribuicaoModuloInicial.AutoIncrement = False
            colvarFk_DistribuicaoModuloInicial.IsNullable = True
            colvarFk_DistribuicaoModuloInicial.IsPrimaryKey = False
            colvarFk_DistribuicaoModuloInicial.IsForeignKey = False
            colvarFk_DistribuicaoModuloInicial.IsReadOnly = False

            schema.Columns.Add(colvarFk_DistribuicaoModuloInicial)

            Dim colvarHoraInicioInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraInicioInicial.ColumnName = "HoraInicioInicial"
            colvarHoraInicioInicial.DataType = DbType.AnsiString
            ' Times are kept as text of up to 50 characters, not as dates, so this class checks no
            ' time format.
            colvarHoraInicioInicial.MaxLength = 50
            colvarHoraInicioInicial.AutoIncrement = False
            colvarHoraInicioInicial.IsNullable = True
            colvarHoraInicioInicial.IsPrimaryKey = False
            colvarHoraInicioInicial.IsForeignKey = False
            colvarHoraInicioInicial.IsReadOnly = False

            schema.Columns.Add(colvarHoraInicioInicial)

            Dim colvarHoraFimInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraFimInicial.ColumnName = "HoraFimInicial"
            colvarHoraFimInicial.DataType = DbType.AnsiString
            ' HoraFimInicial has the same 50-character text form as HoraInicioInicial. Because
            ' both are plain strings, nothing in this class compares the start time with the end
            ' time.
            colvarHoraFimInicial.MaxLength = 50
            colvarHoraFimInicial.AutoIncrement = False
            colvarHoraFimInicial.IsNullable = True
            colvarHoraFimInicial.IsPrimaryKey = False
            colvarHoraFimInicial.IsForeignKey = False
            colvarHoraFimInicial.IsReadOnly = False

            schema.Columns.Add(colvarHoraFimInicial)

            Dim colvarFk_Professor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Index 13, eleven after FK_ProfessorInicial at 2. This is the object that
            ' Fk_ProfessorColumn returns.
            colvarFk_Professor.ColumnName = "FK_Professor"
            colvarFk_Professor.DataType = DbType.Int32
            colvarFk_Professor.MaxLength = 0
            colvarFk_Professor.AutoIncrement = False
            colvarFk_Professor.IsNullable = True
            colvarFk_Professor.IsPrimaryKey = False
            colvarFk_Professor.IsForeignKey = False
            colvarFk_Professor.IsReadOnly = False

            schema.Columns.Add(colvarFk_Professor)

            Dim colvarDataSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataSumario.ColumnName = "DataSumario"
            colvarDataSumario.DataType = DbType.DateTime
            colvarDataSumario.MaxLength = 0
            colvarDataSumario.AutoIncrement = False
            colvarDataSumario.IsNullable = True
            colvarDataSumario.IsPrimaryKey = False
            colvarDataSumario.IsForeignKey = False
            colvarDataSumario.IsReadOnly = False

            schema.Columns.Add(colvarDataSumario)

            Dim colvarFk_TempoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_TempoLectivo.ColumnName = "FK_TempoLectivo"
            colvarFk_TempoLectivo.DataType = DbType.Int32
            colvarFk_TempoLectivo.MaxLength = 0
            colvarFk_TempoLectivo.AutoIncrement = False
            colvarFk_TempoLectivo.IsNullable = True
            colvarFk_TempoLectivo.IsPrimaryKey = False
            colvarFk_TempoLectivo.IsForeignKey = False
            colvarFk_TempoLectivo.IsReadOnly = False

            schema.Columns.Add(colvarFk_TempoLectivo)

            Dim colvarFk_Turma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Turma.ColumnName = "FK_Turma"
            colvarFk_Turma.DataType = DbType.Int32
            colvarFk_Turma.MaxLength = 0
            colvarFk_Turma.AutoIncrement = False
            colvarFk_Turma.IsNullable = True
            colvarFk_Turma.IsPrimaryKey = False
            colvarFk_Turma.IsForeignKey = False
            colvarFk_Turma.IsReadOnly = False

            schema.Columns.Add(colvarFk_Turma)

            Dim colvarFk_OfertaTurno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_OfertaTurno.ColumnName = "FK_OfertaTurno"
            colvarFk_OfertaTurno.DataType = DbType.Int32
            colvarFk_OfertaTurno.MaxLength = 0
            colvarFk_OfertaTurno.AutoIncrement = False
            colvarFk_OfertaTurno.IsNullable = True
            colvarFk_OfertaTurno.IsPrimaryKey = False
            colvarFk_OfertaTurno.IsForeignKey = False
            colvarFk_OfertaTurno.IsReadOnly = False

            schema.Columns.Add(colvarFk_OfertaTurno)

            Dim colvarFk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Disciplina.ColumnName = "FK_Disciplina"
            colvarFk_Disciplina.DataType = DbType.Int32
            colvarFk_Disciplina.MaxLength = 0
            colvarFk_Disciplina.AutoIncrement = False
            colvarFk_Disciplina.IsNullable = True
            colvarFk_Disciplina.IsPrimaryKey = False
            colvarFk_Disciplina.IsForeignKey = False
            colvarFk_Disciplina.IsReadOnly = False

            schema.Columns.Add(colvarFk_Disciplina)

            Dim colvarNumeroSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumeroSumario.ColumnName = "NumeroSumario"
            colvarNumeroSumario.DataType = DbType.Int32
            colvarNumeroSumario.MaxLength = 0
            colvarNumeroSumario.AutoIncrement = False
            colvarNumeroSumario.IsNullable = True
            colvarNumeroSumario.IsPrimaryKey = False
            colvarNumeroSumario.IsForeignKey = False
            colvarNumeroSumario.IsReadOnly = False

            schema.Columns.Add(colvarNumeroSumario)

            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            ' Integer.MaxValue again, as for DescricaoInicial, so both versions of the description
            ' have the same unbounded text type.
            colvarDescricao.MaxLength = Integer.MaxValue
            colvarDescricao.AutoIncrement = False
            colvarDescricao.IsNullable = True
            colvarDescricao.IsPrimaryKey = False
            colvarDescricao.IsForeignKey = False
            colvarDescricao.IsReadOnly = False

            schema.Columns.Add(colvarDescricao)

            Dim colvarFk_DistribuicaoModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_DistribuicaoModulo.ColumnName = "FK_DistribuicaoModulo"
            colvarFk_DistribuicaoModulo.DataType = DbType.Int32
            colvarFk_DistribuicaoModulo.MaxLength = 0
            colvarFk_DistribuicaoModulo.AutoIncrement = False
            colvarFk_DistribuicaoModulo.IsNullable = True
            colvarFk_DistribuicaoModulo.IsPrimaryKey = False
            colvarFk_DistribuicaoModulo.IsForeignKey = False
            colvarFk_DistribuicaoModulo.IsReadOnly = False

            schema.Columns.Add(colvarFk_DistribuicaoModulo)

            Dim colvarHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraInicio.ColumnName = "HoraInicio"
            colvarHoraInicio.DataType = DbType.AnsiString
            colvarHoraInicio.MaxLength = 50
            colvarHoraInicio.AutoIncrement = False
            colvarHoraInicio.IsNullable = True
            colvarHoraInicio.IsPrimaryKey = False
            colvarHoraInicio.IsForeignKey = False
            colvarHoraInicio.IsReadOnly = False

            schema.Columns.Add(colvarHoraInicio)

            Dim colvarHoraFim As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraFim.ColumnName = "HoraFim"
            colvarHoraFim.DataType = DbType.AnsiString
            colvarHoraFim.MaxLength = 50
            colvarHoraFim.AutoIncrement = False
            colvarHoraFim.IsNullable = True
            colvarHoraFim.IsPrimaryKey = False
            colvarHoraFim.IsForeignKey = False
            colvarHoraFim.IsReadOnly = False

            schema.Columns.Add(colvarHoraFim)

            Dim colvarFk_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' FK_Utilizador at 24 starts the columns that have no Inicial pair. It, TipoUtilizador
            ' and EnderecoIP fill indexes 24 to 26, and the four Created and Modified columns
            ' follow at 27 to 30.
            colvarFk_Utilizador.ColumnName = "FK_Utilizador"
            colvarFk_Utilizador.DataType = DbType.Int32
            colvarFk_Utilizador.MaxLength = 0
            colvarFk_Utilizador.AutoIncrement = False
            colvarFk_Utilizador.IsNullable = True
            colvarFk_Utilizador.IsPrimaryKey = False
            colvarFk_Utilizador.IsForeignKey = False
            colvarFk_Utilizador.IsReadOnly = False

            schema.Columns.Add(colvarFk_Utilizador)

            Dim colvarTipoUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoUtilizador.ColumnName = "TipoUtilizador"
            colvarTipoUtilizador.DataType = DbType.AnsiString
            ' TipoUtilizador allows 255 characters, the same limit as CreatedBy and ModifiedBy.
            ' The other bounded strings in this schema allow 50.
            colvarTipoUtilizador.MaxLength = 255
            colvarTipoUtilizador.AutoIncrement = False
            colvarTipoUtilizador.IsNullable = True
            colvarTipoUtilizador.IsPrimaryKey = False
            colvarTipoUtilizador.IsForeignKey = False
            colvarTipoUtilizador.IsReadOnly = False

            schema.Columns.Add(colvarTipoUtilizador)

            Dim colvarEnderecoIP As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEnderecoIP.ColumnName = "EnderecoIP"
            colvarEnderecoIP.DataType = DbType.AnsiString
            ' EnderecoIP is 50-character text. The class stores whatever string it receives and
            ' does not parse it.
            colvarEnderecoIP.MaxLength = 50
            colvarEnderecoIP.AutoIncrement = False
            colvarEnderecoIP.IsNullable = True
            colvarEnderecoIP.IsPrimaryKey = False
            colvarEnderecoIP.IsForeignKey = False
            colvarEnderecoIP.IsReadOnly = False

            schema.Columns.Add(colvarEnderecoIP)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' CreatedOn is nullable like every non-key column. Insert and Update both assign it,
            ' along with CreatedBy, ModifiedOn and ModifiedBy, from their own parameters.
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
            colvarCreatedBy.MaxLength = 255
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
            colvarModifiedBy.MaxLength = 255
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            schema.Columns.Add(colvarModifiedBy)

            Dim colvarFk_Professor_Deleted As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' FK_Professor_Deleted is added at 31, before FK_ProfessorInicial_Deleted at 32. That
            ' reverses the Inicial-first order used for the two main blocks, and the pair sits one
            ' position apart rather than eleven.
            colvarFk_Professor_Deleted.ColumnName = "FK_Professor_Deleted"
            colvarFk_Professor_Deleted.DataType = DbType.Int32
            colvarFk_Professor_Deleted.MaxLength = 0
            colvarFk_Professor_Deleted.AutoIncrement = False
            colvarFk_Professor_Deleted.IsNullable = True
            colvarFk_Professor_Deleted.IsPrimaryKey = False
            colvarFk_Professor_Deleted.IsForeignKey = False
            colvarFk_Professor_Deleted.IsReadOnly = False

            schema.Columns.Add(colvarFk_Professor_Deleted)

            Dim colvarFk_ProfessorInicial_Deleted As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_ProfessorInicial_Deleted.ColumnName = "FK_ProfessorInicial_Deleted"
            colvarFk_ProfessorInicial_Deleted.DataType = DbType.Int32
            colvarFk_ProfessorInicial_Deleted.MaxLength = 0
            colvarFk_ProfessorInicial_Deleted.AutoIncrement = False
            colvarFk_ProfessorInicial_Deleted.IsNullable = True
            colvarFk_ProfessorInicial_Deleted.IsPrimaryKey = False
            colvarFk_ProfessorInicial_Deleted.IsForeignKey = False
            colvarFk_ProfessorInicial_Deleted.IsReadOnly = False

            schema.Columns.Add(colvarFk_ProfessorInicial_Deleted)

            Dim colvarSumarioNaoNumeradoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSumarioNaoNumeradoInicial.ColumnName = "SumarioNaoNumeradoInicial"
            ' Boolean columns are nullable too, giving three states: True, False and NULL. The
            ' property getters merge NULL into False.
            colvarSumarioNaoNumeradoInicial.DataType = DbType.Boolean
            colvarSumarioNaoNumeradoInicial.MaxLength = 0
            colvarSumarioNaoNumeradoInicial.AutoIncrement = False
            colvarSumarioNaoNumeradoInicial.IsNullable = True
            colvarSumarioNaoNumeradoInicial.IsPrimaryKey = False
            colvarSumarioNaoNumeradoInicial.IsForeignKey = False
            colvarSumarioNaoNumeradoInicial.IsReadOnly = False

            schema.Columns.Add(colvarSumarioNaoNumeradoInicial)

            Dim colvarSumarioNaoNumerado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' SumarioNaoNumerado is added last, at 34, right after its Inicial column at 33. This
            ' pair follows the Inicial-first order again, one position apart.
            colvarSumarioNaoNumerado.ColumnName = "SumarioNaoNumerado"
            colvarSumarioNaoNumerado.DataType = DbType.Boolean
            colvarSumarioNaoNumerado.MaxLength = 0
            colvarSumarioNaoNumerado.AutoIncrement = False
            colvarSumarioNaoNumerado.IsNullable = True
            colvarSumarioNaoNumerado.IsPrimaryKey = False
            colvarSumarioNaoNumerado.IsForeignKey = False
            colvarSumarioNaoNumerado.IsReadOnly = False

            schema.Columns.Add(colvarSumarioNaoNumerado)

            ' BaseSchema is set before the schema is registered with the provider, so later reads
            ' of Schema return this same object. The name passed to AddSchema must stay equal to
            ' the table name given when the schema was created.
            BaseSchema = schema
            'add this schema to the provider
            DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSumarioLog", schema)
        End If
    End Sub

    ''' <summary>
    ''' Starts a query over this table using the shared schema, which is built first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        ' Reading the Schema property rather than BaseSchema means that a query started before any
        ' instance exists still receives a built table instead of Nothing.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The primary key is not nullable, so unlike the other Integer columns it is read as a plain
    ''' Integer. It has no NULL handling and no HasValue companion.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorSumarioLog")> _
    Public Property Pk_ProfessorSumarioLog() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSumarioLog)
        End Get
        Set(ByVal value As Integer)
            ' Within this class only Update calls this setter. Insert leaves the key alone so the
            ' database can assign it.
            SetColumnValue(Columns.Pk_ProfessorSumarioLog, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlAttribute names the attribute Fk_Sumario, with the property's casing rather than the
    ''' FK_Sumario casing of the database column. Every property below does the same with its own
    ''' name.
    ''' </summary>
    <XmlAttribute("Fk_Sumario")> _
    Public Property Fk_Sumario() As Integer
        Get
            ' A NULL in the database comes back as an empty Integer?, which this getter turns into
            ' 0. A stored 0 and a NULL therefore read the same here, and only Fk_SumarioHasValue
            ' tells them apart. Every nullable Integer property below follows this pattern.
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Sumario)
            If (Not ret.HasValue) Then
                ' CType(Nothing, Integer) is 0, the default value of Integer.
                Return CType(Nothing, Integer)
            Else
                ' Option Strict is Off, so returning the Integer? as an Integer converts it
                ' implicitly. On this branch HasValue is True, so the conversion always has a
                ' value to unwrap. The same holds for every nullable getter below.
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter takes a plain Integer and so always writes a real number. NULL can be
            ' written back only by setting Fk_SumarioHasValue to False.
            SetColumnValue(Columns.Fk_Sumario, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of XML serialization. The serialized Fk_Sumario attribute
    ''' shows 0 for a NULL column, so NULL and 0 cannot be told apart in the XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_SumarioHasValue() As Boolean
        Get
            ' Reads the raw Integer? and skips the 0 substitution done in the Fk_Sumario getter.
            ' This is the test to make before trusting a 0 read from that property.
            Return GetColumnValue(Of Integer?)(Columns.Fk_Sumario).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting False writes NULL to the column. Setting True keeps any existing value and
            ' puts 0 only into a column that is NULL, so True never overwrites a real value.
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Sumario)
            If Not value Then
                ' Example: a column holding 7 is set to False here and then to True. The first
                ' step clears it, and the second finds it empty and writes 0, so the 7 does not
                ' come back.
                SetColumnValue(Columns.Fk_Sumario, Nothing)
            Else
                ' value is always True in this branch, so the test comes down to whether the
                ' column is currently NULL.
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Sumario, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fk_ProfessorInicial and Fk_Professor are separate columns, at indexes 2 and 13. Assigning
    ''' one never changes the other.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorInicial")> _
    Public Property Fk_ProfessorInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorInicialHasValue() As Boolean
        Get
            ' This is the same raw test as Fk_SumarioHasValue, applied to FK_ProfessorInicial.
            Return GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_ProfessorInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("DataSumarioInicial")> _
    Public Property DataSumarioInicial() As DateTime
        Get
            ' A NULL date reads as 1 January 1900, not DateTime.MinValue. Code that tests for a
            ' missing date must check DataSumarioInicialHasValue or compare against that value.
            ' Every DateTime property below follows this pattern.
            Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSumarioInicial)
            If (Not ret.HasValue) Then
                ' CType to DateTime on a value already of that type changes nothing. The getter
                ' returns 1 January 1900 at midnight.
                Return CType(New DateTime(1900, 1, 1), DateTime)
            Else
                ' As with the Integer getters, Option Strict Off lets the DateTime? be returned as
                ' a DateTime by implicit conversion.
                Return ret
            End If
        End Get
        Set(ByVal value As DateTime)
            ' Any DateTime is stored as given. Assigning New DateTime(1900, 1, 1) stores a real
            ' value that reads back exactly like NULL, and only DataSumarioInicialHasValue tells
            ' the two apart.
            SetColumnValue(Columns.DataSumarioInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataSumarioInicialHasValue() As Boolean
        Get
            ' Reads the raw DateTime?, so it is True for a stored 1 January 1900 and False only
            ' for NULL.
            Return GetColumnValue(Of DateTime?)(Columns.DataSumarioInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSumarioInicial)
            If Not value Then
                SetColumnValue(Columns.DataSumarioInicial, Nothing)
            Else
                ' Marking a NULL date as present stores 1 January 1900, the same value the getter
                ' already returns for NULL. After this call DataSumarioInicial reads the same as
                ' before, but DataSumarioInicialHasValue reports True.
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.DataSumarioInicial, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_TempoLectivoInicial")> _
    Public Property Fk_TempoLectivoInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivoInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TempoLectivoInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoInicial)
            If Not value Then
                ' Example: for a NULL FK_TempoLectivoInicial, Fk_TempoLectivoInicial reads 0 and
                ' Fk_TempoLectivoInicialHasValue reads False. After HasValue is set True, the
                ' getter still reads 0 but HasValue reads True.
                SetColumnValue(Columns.Fk_TempoLectivoInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_TempoLectivoInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_TurmaInicial")> _
    Public Property Fk_TurmaInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TurmaInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TurmaInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TurmaInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_TurmaInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TurmaInicial)
            If Not value Then
                SetColumnValue(Columns.Fk_TurmaInicial, Nothing)
            Else
                ' And does not short-circuit in Visual Basic, so curr.HasValue is read even when
                ' value is False. That cannot fail, because reading HasValue on an empty Integer?
                ' returns False.
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_TurmaInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_OfertaTurnoInicial")> _
    Public Property Fk_OfertaTurnoInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurnoInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OfertaTurnoInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_OfertaTurnoInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurnoInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurnoInicial)
            If Not value Then
                SetColumnValue(Columns.Fk_OfertaTurnoInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_OfertaTurnoInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_DisciplinaInicial")> _
    Public Property Fk_DisciplinaInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DisciplinaInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_DisciplinaInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DisciplinaInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_DisciplinaInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DisciplinaInicial)
            If Not value Then
                SetColumnValue(Columns.Fk_DisciplinaInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_DisciplinaInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("NumeroSumarioInicial")> _
    Public Property NumeroSumarioInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroSumarioInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NumeroSumarioInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumeroSumarioInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.NumeroSumarioInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroSumarioInicial)
            If Not value Then
                SetColumnValue(Columns.NumeroSumarioInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.NumeroSumarioInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("DescricaoInicial")> _
    Public Property DescricaoInicial() As String
        Get
            ' Unlike the Integer, DateTime and Boolean properties, the string properties have no
            ' HasValue companion and no substitute value. Whatever GetColumnValue returns is
            ' passed through unchanged.
            Return GetColumnValue(Of String)(Columns.DescricaoInicial)
        End Get
        Set(ByVal value As String)
            ' Nothing, or text of any length, is passed straight to SetColumnValue. No trimming or
            ' length check happens in this class.
            SetColumnValue(Columns.DescricaoInicial, value)
        End Set
    End Property

    <XmlAttribute("Fk_DistribuicaoModuloInicial")> _
    Public Property Fk_DistribuicaoModuloInicial() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModuloInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_DistribuicaoModuloInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistribuicaoModuloInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModuloInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModuloInicial)
            If Not value Then
                SetColumnValue(Columns.Fk_DistribuicaoModuloInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    ' Writing 0 keeps the getter's result unchanged. Fk_DistribuicaoModuloInicial
                    ' read 0 for NULL before, and it reads the stored 0 after.
                    SetColumnValue(Columns.Fk_DistribuicaoModuloInicial, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("HoraInicioInicial")> _
    Public Property HoraInicioInicial() As String
        Get
            ' HoraInicioInicial returns the text exactly as stored, so the time format is whatever
            ' the writer used.
            Return GetColumnValue(Of String)(Columns.HoraInicioInicial)
        End Get
        Set(ByVal value As String)
            ' No check against the 50-character MaxLength happens here, so a longer string reaches
            ' SetColumnValue unchanged.
            SetColumnValue(Columns.HoraInicioInicial, value)
        End Set
    End Property

    <XmlAttribute("HoraFimInicial")> _
    Public Property HoraFimInicial() As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraFimInicial)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraFimInicial, value)
        End Set
    End Property

    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            ' Writing Fk_Professor leaves Fk_ProfessorInicial and Fk_Professor_Deleted unchanged,
            ' because each is its own column.
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_Professor).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
            If Not value Then
                SetColumnValue(Columns.Fk_Professor, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Professor, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("DataSumario")> _
    Public Property DataSumario() As DateTime
        Get
            Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSumario)
            If (Not ret.HasValue) Then
                Return CType(New DateTime(1900, 1, 1), DateTime)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As DateTime)
            ' Like DataSumarioInicial, any DateTime is stored as given. The default DateTime
            ' value, 1 January of year 1, is a real value here, not NULL, and it differs from the
            ' 1900 date the getter returns for NULL.
            SetColumnValue(Columns.DataSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataSumarioHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataSumario).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSumario)
            If Not value Then
                SetColumnValue(Columns.DataSumario, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.DataSumario, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_TempoLectivo")> _
    Public Property Fk_TempoLectivo() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TempoLectivoHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo)
            If Not value Then
                SetColumnValue(Columns.Fk_TempoLectivo, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_TempoLectivo, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_Turma).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If Not value Then
                SetColumnValue(Columns.Fk_Turma, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_OfertaTurno")> _
    Public Property Fk_OfertaTurno() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OfertaTurno, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_OfertaTurnoHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno)
            If Not value Then
                SetColumnValue(Columns.Fk_OfertaTurno, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_OfertaTurno, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_Disciplina).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
            If Not value Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Disciplina, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("NumeroSumario")> _
    Public Property NumeroSumario() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroSumario)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            ' NumeroSumario is a plain Integer and no range is enforced, so negative numbers and 0
            ' are stored as given.
            SetColumnValue(Columns.NumeroSumario, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumeroSumarioHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.NumeroSumario).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroSumario)
            If Not value Then
                SetColumnValue(Columns.NumeroSumario, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.NumeroSumario, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
        Get
            ' Descricao is returned as stored, with no substitution. A NULL description is passed
            ' through in whatever form GetColumnValue gives it.
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property

    <XmlAttribute("Fk_DistribuicaoModulo")> _
    Public Property Fk_DistribuicaoModulo() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_DistribuicaoModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistribuicaoModuloHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
            If Not value Then
                SetColumnValue(Columns.Fk_DistribuicaoModulo, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_DistribuicaoModulo, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("HoraInicio")> _
    Public Property HoraInicio() As String
        Get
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
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            ' Fk_Utilizador is written only as given. Within this class nothing fills it from the
            ' signed-in user, even though Insert and Update read that user's name to pass to Save.
            SetColumnValue(Columns.Fk_Utilizador, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_UtilizadorHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_Utilizador).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
            If Not value Then
                SetColumnValue(Columns.Fk_Utilizador, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Utilizador, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("TipoUtilizador")> _
    Public Property TipoUtilizador() As String
        Get
            ' TipoUtilizador is free text of up to 255 characters in the schema, and no set of
            ' allowed values is enforced here.
            Return GetColumnValue(Of String)(Columns.TipoUtilizador)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TipoUtilizador, value)
        End Set
    End Property

    <XmlAttribute("EnderecoIP")> _
    Public Property EnderecoIP() As String
        Get
            Return GetColumnValue(Of String)(Columns.EnderecoIP)
        End Get
        Set(ByVal value As String)
            ' EnderecoIP is stored as given, and the 50-character schema limit is not checked in
            ' this class.
            SetColumnValue(Columns.EnderecoIP, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If (Not ret.HasValue) Then
                Return CType(New DateTime(1900, 1, 1), DateTime)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As DateTime)
            ' Within this class CreatedOn is set only through this setter, which Insert and Update
            ' call. The user name is passed to Save, but nothing here assigns a time.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            ' False means the column is NULL. A CreatedOn of 1 January 1900 with this flag True is
            ' a real stored date.
            Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            ' CreatedBy is independent of the user name that Insert and Update pass to Save. This
            ' class copies it only from the caller's parameter.
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If (Not ret.HasValue) Then
                Return CType(New DateTime(1900, 1, 1), DateTime)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If value And Not curr.HasValue Then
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

    <XmlAttribute("Fk_Professor_Deleted")> _
    Public Property Fk_Professor_Deleted() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            ' To this class Fk_Professor_Deleted is an ordinary nullable integer. Setting it only
            ' calls SetColumnValue and removes no row.
            SetColumnValue(Columns.Fk_Professor_Deleted, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_Professor_DeletedHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted)
            If Not value Then
                SetColumnValue(Columns.Fk_Professor_Deleted, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_Professor_Deleted, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("Fk_ProfessorInicial_Deleted")> _
    Public Property Fk_ProfessorInicial_Deleted() As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial_Deleted)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Integer)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorInicial_Deleted, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorInicial_DeletedHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial_Deleted).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorInicial_Deleted)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorInicial_Deleted, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.Fk_ProfessorInicial_Deleted, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("SumarioNaoNumeradoInicial")> _
    Public Property SumarioNaoNumeradoInicial() As Boolean
        Get
            ' A NULL flag reads as False, because CType(Nothing, Boolean) is False, which is the
            ' same as a stored False. SumarioNaoNumeradoInicialHasValue is the only way to tell
            ' the two apart.
            Dim ret As Boolean? = GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumeradoInicial)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Boolean)
            Else
                ' Option Strict Off lets the Boolean? be returned as a Boolean. This branch is
                ' reached only when it holds True or False.
                Return ret
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Any assignment stores a real True or False, after which
            ' SumarioNaoNumeradoInicialHasValue reads True. Only setting that flag to False brings
            ' NULL back.
            SetColumnValue(Columns.SumarioNaoNumeradoInicial, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property SumarioNaoNumeradoInicialHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumeradoInicial).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Boolean? = GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumeradoInicial)
            If Not value Then
                SetColumnValue(Columns.SumarioNaoNumeradoInicial, Nothing)
            Else
                If value And Not curr.HasValue Then
                    ' Marking a NULL flag as present stores False, so the getter's result does not
                    ' change.
                    SetColumnValue(Columns.SumarioNaoNumeradoInicial, False)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("SumarioNaoNumerado")> _
    Public Property SumarioNaoNumerado() As Boolean
        Get
            Dim ret As Boolean? = GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumerado)
            If (Not ret.HasValue) Then
                Return CType(Nothing, Boolean)
            Else
                Return ret
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.SumarioNaoNumerado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property SumarioNaoNumeradoHasValue() As Boolean
        Get
            ' Example: a NULL column gives SumarioNaoNumerado False and this flag False. A stored
            ' False gives SumarioNaoNumerado False and this flag True.
            Return GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumerado).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim curr As Boolean? = GetColumnValue(Of Boolean?)(Columns.SumarioNaoNumerado)
            If Not value Then
                SetColumnValue(Columns.SumarioNaoNumerado, Nothing)
            Else
                If value And Not curr.HasValue Then
                    SetColumnValue(Columns.SumarioNaoNumerado, False)
                End If
            End If
        End Set
    End Property


#End Region

#Region "ObjectDataSource support"

    ''' <summary>
    ''' Each parameter maps to the column of the same name, in schema order without the primary key.
    ''' The database assigns the key.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Sumario As Integer, ByVal varFk_ProfessorInicial As Integer, ByVal varDataSumarioInicial As DateTime,
                             ByVal varFk_TempoLectivoInicial As Integer, ByVal varFk_TurmaInicial As Integer, ByVal varFk_OfertaTurnoInicial As Integer,
                             ByVal varFk_DisciplinaInicial As Integer, ByVal varNumeroSumarioInicial As Integer, ByVal varDescricaoInicial As String,
                             ByVal varFk_DistribuicaoModuloInicial As Integer, ByVal varHoraInicioInicial As String, ByVal varHoraFimInicial As String,
                             ByVal varFk_Professor As Integer, ByVal varDataSumario As DateTime, ByVal varFk_TempoLectivo As Integer,
                             ByVal varFk_Turma As Integer, ByVal varFk_OfertaTurno As Integer, ByVal varFk_Disciplina As Integer,
                             ByVal varNumeroSumario As Integer, ByVal varDescricao As String, ByVal varFk_DistribuicaoModulo As Integer,
                             ByVal varHoraInicio As String, ByVal varHoraFim As String, ByVal varFk_Utilizador As Integer,
                             ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varCreatedOn As DateTime,
                             ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String,
                             ByVal varFk_Professor_Deleted As Integer, ByVal varFk_ProfessorInicial_Deleted As Integer,
                             ByVal varSumarioNaoNumeradoInicial As Boolean, ByVal varSumarioNaoNumerado As Boolean)
        ' Every Integer, DateTime and Boolean parameter is a plain value type, so this helper
        ' gives each of those columns a value. A 0, False or default date passed in is written as
        ' that value, not as a missing one. Only the String parameters can carry Nothing.
        Dim item As ProfessorSumarioLog = New ProfessorSumarioLog()
        ' The parameterless constructor has already run SetDefaults and MarkNew. Each assignment
        ' below replaces the default for one column, and all 34 non-key columns are assigned.
        item.Fk_Sumario = varFk_Sumario
        item.Fk_ProfessorInicial = varFk_ProfessorInicial
        item.DataSumarioInicial = varDataSumarioInicial
        item.Fk_TempoLectivoInicial = varFk_TempoLectivoInicial
        item.Fk_TurmaInicial = varFk_TurmaInicial
        item.Fk_OfertaTurnoInicial = varFk_OfertaTurnoInicial
        item.Fk_DisciplinaInicial = varFk_DisciplinaInicial
        item.NumeroSumarioInicial = varNumeroSumarioInicial
        item.DescricaoInicial = varDescricaoInicial
        item.Fk_DistribuicaoModuloInicial = varFk_DistribuicaoModuloInicial
        ' Strings are assigned without being checked against this column's schema MaxLength of 50.
        item.HoraInicioInicial = varHoraInicioInicial
        item.HoraFimInicial = varHoraFimInicial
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
        ' A caller passing New DateTime() stores 1 January of year 1. That is a real date, neither
        ' NULL nor the 1900 date the getter returns for NULL.
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        item.Fk_ProfessorInicial_Deleted = varFk_ProfessorInicial_Deleted
        ' Each Boolean is stored as given, so after this line SumarioNaoNumeradoInicialHasValue
        ' reads True even when False was passed.
        item.SumarioNaoNumeradoInicial = varSumarioNaoNumeradoInicial
        item.SumarioNaoNumerado = varSumarioNaoNumerado
        ' Save receives the name of the signed-in web user while a web request is in progress, and
        ' otherwise the name of the current thread's principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            ' The name is Save's only argument, and Save is reached on exactly one of the two
            ' branches.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            ' This branch runs when HttpContext.Current is Nothing, such as for code running
            ' outside a web request.
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Takes the same parameters as Insert, with the primary key first. varPk_ProfessorSumarioLog
    ''' picks the row to overwrite.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorSumarioLog As Integer, ByVal varFk_Sumario As Integer, ByVal varFk_ProfessorInicial As Integer,
                             ByVal varDataSumarioInicial As DateTime, ByVal varFk_TempoLectivoInicial As Integer, ByVal varFk_TurmaInicial As Integer,
                             ByVal varFk_OfertaTurnoInicial As Integer, ByVal varFk_DisciplinaInicial As Integer, ByVal varNumeroSumarioInicial As Integer,
                             ByVal varDescricaoInicial As String, ByVal varFk_DistribuicaoModuloInicial As Integer, ByVal varHoraInicioInicial As String,
                             ByVal varHoraFimInicial As String, ByVal varFk_Professor As Integer, ByVal varDataSumario As DateTime,
                             ByVal varFk_TempoLectivo As Integer, ByVal varFk_Turma As Integer, ByVal varFk_OfertaTurno As Integer,
                             ByVal varFk_Disciplina As Integer, ByVal varNumeroSumario As Integer, ByVal varDescricao As String,
                             ByVal varFk_DistribuicaoModulo As Integer, ByVal varHoraInicio As String, ByVal varHoraFim As String,
                             ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String,
                             ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime,
                             ByVal varModifiedBy As String, ByVal varFk_Professor_Deleted As Integer, ByVal varFk_ProfessorInicial_Deleted As Integer,
                             ByVal varSumarioNaoNumeradoInicial As Boolean, ByVal varSumarioNaoNumerado As Boolean)
        ' The row is not read from the database first, so every column is written from the
        ' parameters. A caller that passes 0, False, the default DateTime or Nothing for a field
        ' overwrites the stored value with it. No column is left as it was.
        Dim item As ProfessorSumarioLog = New ProfessorSumarioLog()
        ' Once IsNew is cleared below, this key value identifies the row that Save updates.
        item.Pk_ProfessorSumarioLog = varPk_ProfessorSumarioLog
        ' Each assignment writes a different column, so their order has no effect on the outcome.
        ' What matters is that all of them come after construction and before IsNew is cleared and
        ' Save runs.
        item.Fk_Sumario = varFk_Sumario
        item.Fk_ProfessorInicial = varFk_ProfessorInicial
        ' DataSumarioInicial is overwritten too. Passing 1 January 1900 stores that real date,
        ' which reads back like NULL but makes DataSumarioInicialHasValue True.
        item.DataSumarioInicial = varDataSumarioInicial
        item.Fk_TempoLectivoInicial = varFk_TempoLectivoInicial
        item.Fk_TurmaInicial = varFk_TurmaInicial
        item.Fk_OfertaTurnoInicial = varFk_OfertaTurnoInicial
        item.Fk_DisciplinaInicial = varFk_DisciplinaInicial
        item.NumeroSumarioInicial = varNumeroSumarioInicial
        item.DescricaoInicial = varDescricaoInicial
        item.Fk_DistribuicaoModuloInicial = varFk_DistribuicaoModuloInicial
        item.HoraInicioInicial = varHoraInicioInicial
        item.HoraFimInicial = varHoraFimInicial
        item.Fk_Professor = varFk_Professor
        item.DataSumario = varDataSumario
        item.Fk_TempoLectivo = varFk_TempoLectivo
        item.Fk_Turma = varFk_Turma
        item.Fk_OfertaTurno = varFk_OfertaTurno
        item.Fk_Disciplina = varFk_Disciplina
        item.NumeroSumario = varNumeroSumario
        ' Passing Nothing for Descricao hands Nothing on to SetColumnValue. An empty string is a
        ' different value and is stored as such.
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
        item.Fk_ProfessorInicial_Deleted = varFk_ProfessorInicial_Deleted
        item.SumarioNaoNumeradoInicial = varSumarioNaoNumeradoInicial
        ' With this line the key and all 34 other columns have been assigned, 35 in all, which
        ' matches the schema's column count.
        item.SumarioNaoNumerado = varSumarioNaoNumerado
        ' The item was built with the parameterless constructor, which marks it new. IsNew is
        ' cleared here, after all the assignments and before Save, so Save updates the row keyed
        ' by varPk_ProfessorSumarioLog instead of inserting a fresh row.
        item.IsNew = False
        ' The user name is chosen the same way as in Insert.
        If Not System.Web.HttpContext.Current Is Nothing Then
            ' Example: Update(12, ...) reaches this Save with IsNew False and key 12. It therefore
            ' targets the row whose PK_ProfessorSumarioLog is 12 and replaces its columns with the
            ' 34 values passed.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Each typed column accessor reads Schema.Columns by position, so an index is right only while
    ''' GetTableSchema adds the columns in exactly this order. Inserting, removing or reordering an
    ''' Add there shifts every accessor after it. For example, Fk_ProfessorColumn returns index 13
    ''' because FK_Professor is the fourteenth column added.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorSumarioLogColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is the primary key, PK_ProfessorSumarioLog.
            Return Schema.Columns(0)
        End Get
    End Property

    ''' <summary>
    ''' Each accessor, this one included, goes through Schema. The first call therefore builds the
    ''' shared table even when no instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Fk_SumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is FK_Sumario, the second Add in GetTableSchema.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorInicialColumn() As TableSchema.TableColumn
        Get
            ' Index 2 is FK_ProfessorInicial. Fk_ProfessorColumn, at 13, returns its counterpart
            ' eleven positions later.
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DataSumarioInicialColumn() As TableSchema.TableColumn
        Get
            ' Index 3 is DataSumarioInicial, paired with DataSumarioColumn at 14.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TempoLectivoInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaTurnoInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroSumarioInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoInicialColumn() As TableSchema.TableColumn
        Get
            ' Index 9 is DescricaoInicial. DescricaoColumn at 20 returns the column without the
            ' suffix.
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistribuicaoModuloInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property HoraInicioInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property HoraFimInicialColumn() As TableSchema.TableColumn
        Get
            ' Index 12 is HoraFimInicial, which closes the Inicial block. The next index starts
            ' the matching block.
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
        Get
            ' Index 14 is DataSumario: 3, the index of DataSumarioInicial, plus the block offset
            ' of 11.
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TempoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaTurnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroSumarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
        Get
            ' Index 20 is 9 + 11, the position of DescricaoInicial shifted by one block.
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistribuicaoModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(21)
        End Get
    End Property

    Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(22)
        End Get
    End Property

    Public Shared ReadOnly Property HoraFimColumn() As TableSchema.TableColumn
        Get
            ' Index 23 is HoraFim, which closes the second block eleven positions after
            ' HoraFimInicial at 12.
            Return Schema.Columns(23)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
        Get
            ' Index 24 is FK_Utilizador. From here on the eleven-position pairing no longer
            ' applies, because these columns have no Inicial version.
            Return Schema.Columns(24)
        End Get
    End Property

    Public Shared ReadOnly Property TipoUtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(25)
        End Get
    End Property

    Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(26)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 27 starts the four Created and Modified columns, which run to index 30.
            Return Schema.Columns(27)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(28)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(29)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(30)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 31 is FK_Professor_Deleted, which is added before its Inicial version.
            Return Schema.Columns(31)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorInicial_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 32 is FK_ProfessorInicial_Deleted, one position after its counterpart rather
            ' than eleven.
            Return Schema.Columns(32)
        End Get
    End Property

    Public Shared ReadOnly Property SumarioNaoNumeradoInicialColumn() As TableSchema.TableColumn
        Get
            ' Index 33 is SumarioNaoNumeradoInicial, directly before SumarioNaoNumerado at 34.
            Return Schema.Columns(33)
        End Get
    End Property

    Public Shared ReadOnly Property SumarioNaoNumeradoColumn() As TableSchema.TableColumn
        Get
            ' Index 34 is the last column added. A column appended in GetTableSchema would take
            ' index 35.
            Return Schema.Columns(34)
        End Get
    End Property

#End Region


#Region "Columns Struct"
    ''' <summary>
    ''' These shared strings are the keys every property passes to GetColumnValue and
    ''' SetColumnValue, so each must equal the ColumnName given in GetTableSchema. The field names
    ''' use "Fk_" and "Pk_" while the strings use "FK_" and "PK_"; the string value, not the field
    ''' name, is what the lookup receives.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field
        ''' supplies it. The column names are all Shared and need no instance.
        ''' </summary>
        Public x As Integer

        ''' <summary>
        ''' These are Shared fields rather than Const, so each string is read at the moment it is
        ''' used. Assigning a different value to one at run time would redirect every property,
        ''' constructor call and query that uses it, and any value must keep matching the schema's
        ''' ColumnName.
        ''' </summary>
        Public Shared Pk_ProfessorSumarioLog As String = "PK_ProfessorSumarioLog"
        Public Shared Fk_Sumario As String = "FK_Sumario"
        Public Shared Fk_ProfessorInicial As String = "FK_ProfessorInicial"
        Public Shared DataSumarioInicial As String = "DataSumarioInicial"
        Public Shared Fk_TempoLectivoInicial As String = "FK_TempoLectivoInicial"
        Public Shared Fk_TurmaInicial As String = "FK_TurmaInicial"
        Public Shared Fk_OfertaTurnoInicial As String = "FK_OfertaTurnoInicial"
        Public Shared Fk_DisciplinaInicial As String = "FK_DisciplinaInicial"
        Public Shared NumeroSumarioInicial As String = "NumeroSumarioInicial"
        Public Shared DescricaoInicial As String = "DescricaoInicial"
        Public Shared Fk_DistribuicaoModuloInicial As String = "FK_DistribuicaoModuloInicial"
        Public Shared HoraInicioInicial As String = "HoraInicioInicial"
        Public Shared HoraFimInicial As String = "HoraFimInicial"
        ''' <summary>
        ''' The value of Fk_Professor equals the ColumnName at index 13, the column that
        ''' Fk_ProfessorColumn returns.
        ''' </summary>
        Public Shared Fk_Professor As String = "FK_Professor"
        Public Shared DataSumario As String = "DataSumario"
        Public Shared Fk_TempoLectivo As String = "FK_TempoLectivo"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_OfertaTurno As String = "FK_OfertaTurno"
        Public Shared Fk_Disciplina As String = "FK_Disciplina"
        Public Shared NumeroSumario As String = "NumeroSumario"
        ''' <summary>
        ''' Descricao has no prefix, so its field name and string are identical. Only the FK_ and
        ''' PK_ names differ in case between the two.
        ''' </summary>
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
        Public Shared Fk_ProfessorInicial_Deleted As String = "FK_ProfessorInicial_Deleted"
        Public Shared SumarioNaoNumeradoInicial As String = "SumarioNaoNumeradoInicial"
        ''' <summary>
        ''' SumarioNaoNumerado is the 35th and last name, matching the last column added in
        ''' GetTableSchema.
        ''' </summary>
        Public Shared SumarioNaoNumerado As String = "SumarioNaoNumerado"
    End Structure

#End Region


End Class


End Namespace
