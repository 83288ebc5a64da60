' Maps one row of the D_ApagouFaltaAluno table in the dbo schema, reached through the
' SubSonicProvider data provider, onto a SubSonic ActiveRecord object. The table description is
' built lazily once, stored in BaseSchema and registered with the provider, and every constructor,
' the Schema property and CreateQuery go through SetSQLProps first so that description exists
' before any column is touched. Typed properties read and write column values by the names held in
' the Columns structure, with companion HasValue properties exposing the database nulls that the
' typed getters hide. The shared Insert and Update methods fill a fresh instance from arguments
' and save it under the current user's name, while the shared column accessors look columns up by
' their position in the schema.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the D_ApagouFaltaAluno table.
''' </summary>
<Serializable()> _
Public Class ApagouFaltaAluno
    Inherits ActiveRecord(Of ApagouFaltaAluno)
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Creates an unsaved row: the schema is ensured, the defaults from SetDefaults are applied and
    ''' the object is marked new, so a later Save inserts it rather than updating.
    ''' </summary>
    Public Sub New()
      SetSQLProps
      InitSetDefaults
      MarkNew
    End Sub
    
    ''' <summary>
    ''' Like the parameterless constructor but SetDefaults is never called; when useDatabaseDefaults
    ''' is True ForceDefaults is used instead, and when it is False no default is applied at all
    ''' before MarkNew.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' Wrapper that lets the loading constructors apply the same defaults as the parameterless one
    ''' before the load replaces them with stored values.
    ''' </summary>
    Private Sub InitSetDefaults()
SetDefaults
    End Sub
    
    ''' <summary>
    ''' Ensures the schema, applies defaults, then loads the row whose primary key equals keyID;
    ''' defaults come first so the loaded column values overwrite them and not the reverse.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps
      InitSetDefaults
      LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Same order as the key constructor but loads by the value of one named column; columnName
    ''' should be one of the strings in Columns so it matches a column the schema declares.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps
        InitSetDefaults
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Shared entry point used by every constructor and by the Schema property; the real work is
    ''' guarded inside GetTableSchema, so calling it once per instance still builds the schema only
    ''' once.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
#End Region

#Region "Schema and Query Accessor"
	''' <summary>
	''' Returns the shared table description, building it on first use so static callers such as
	''' CreateQuery and the column accessors get a populated schema even when no instance has been
	''' created yet.
	''' </summary>
	Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' BaseSchema is still unset when a shared member is the first thing touched in the
            ' class.
            If BaseSchema Is Nothing Then
                SetSQLProps
            End If
            Return BaseSchema
        End Get
    End Property
    
    ''' <summary>
    ''' Builds the column list for D_ApagouFaltaAluno and publishes it. The order of the Columns.Add
    ''' calls fixes each column's index, which the shared accessors near the end of the class rely
    ''' on: PK_ApagouFaltaAluno is 0, FK_LinhaMatriculaFalta is 1 and so on up to HoraTermo at 15,
    ''' so inserting or reordering a column here shifts every index after it.
    ''' </summary>
    Private Shared Sub GetTableSchema() 
        ' IsSchemaInitialized guards the build so repeated calls from constructors reuse the
        ' schema already registered instead of adding it again.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_ApagouFaltaAluno", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The collection has to exist before any of the column objects below can be added to
            ' it.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPk_ApagouFaltaAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Each ColumnName string must match the database column exactly and must also match
            ' the corresponding string in the Columns structure, because the properties use those
            ' strings as lookup keys.
            colvarPk_ApagouFaltaAluno.ColumnName = "PK_ApagouFaltaAluno"
            colvarPk_ApagouFaltaAluno.DataType = DbType.Int32
            colvarPk_ApagouFaltaAluno.MaxLength = 0
            ' The key is an identity column that cannot be null, so Insert never takes it as an
            ' argument and leaves the value to the database.
            colvarPk_ApagouFaltaAluno.AutoIncrement = True
            colvarPk_ApagouFaltaAluno.IsNullable = False
            colvarPk_ApagouFaltaAluno.IsPrimaryKey = True
            colvarPk_ApagouFaltaAluno.IsForeignKey = False
            colvarPk_ApagouFaltaAluno.IsReadOnly = False
            
            ' Added first, which is why Pk_ApagouFaltaAlunoColumn reads index 0.
            schema.Columns.Add(colvarPk_ApagouFaltaAluno)
            
            ' Every column after the key is declared nullable; the integer and date ones get a
            ' HasValue companion property, while the string ones pass their value straight
            ' through. None is flagged as a foreign key here despite the FK_ prefix.
            Dim colvarFk_LinhaMatriculaFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_LinhaMatriculaFalta.ColumnName = "FK_LinhaMatriculaFalta"
            colvarFk_LinhaMatriculaFalta.DataType = DbType.Int32
            colvarFk_LinhaMatriculaFalta.MaxLength = 0
            colvarFk_LinhaMatriculaFalta.AutoIncrement = False
            colvarFk_LinhaMatriculaFalta.IsNullable = True
            colvarFk_LinhaMatriculaFalta.IsPrimaryKey = False
            colvarFk_LinhaMatriculaFalta.IsForeignKey = False
            colvarFk_LinhaMatriculaFalta.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_LinhaMatriculaFalta)
            
            Dim colvarFk_TempoTipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_TempoTipoFalta.ColumnName = "FK_TempoTipoFalta"
            colvarFk_TempoTipoFalta.DataType = DbType.Int32
            colvarFk_TempoTipoFalta.MaxLength = 0
            colvarFk_TempoTipoFalta.AutoIncrement = False
            colvarFk_TempoTipoFalta.IsNullable = True
            colvarFk_TempoTipoFalta.IsPrimaryKey = False
            colvarFk_TempoTipoFalta.IsForeignKey = False
            colvarFk_TempoTipoFalta.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_TempoTipoFalta)
            
            Dim colvarFk_TipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_TipoFalta.ColumnName = "FK_TipoFalta"
            colvarFk_TipoFalta.DataType = DbType.Int32
            colvarFk_TipoFalta.MaxLength = 0
            colvarFk_TipoFalta.AutoIncrement = False
            colvarFk_TipoFalta.IsNullable = True
            colvarFk_TipoFalta.IsPrimaryKey = False
            colvarFk_TipoFalta.IsForeignKey = False
            colvarFk_TipoFalta.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_TipoFalta)
            
            Dim colvarTempo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTempo.ColumnName = "Tempo"
            colvarTempo.DataType = DbType.Int32
            colvarTempo.MaxLength = 0
            colvarTempo.AutoIncrement = False
            colvarTempo.IsNullable = True
            colvarTempo.IsPrimaryKey = False
            colvarTempo.IsForeignKey = False
            colvarTempo.IsReadOnly = False
            
            schema.Columns.Add(colvarTempo)
            
            Dim colvarFk_LinhaMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_LinhaMatricula.ColumnName = "FK_LinhaMatricula"
            colvarFk_LinhaMatricula.DataType = DbType.Int32
            colvarFk_LinhaMatricula.MaxLength = 0
            colvarFk_LinhaMatricula.AutoIncrement = False
            colvarFk_LinhaMatricula.IsNullable = True
            colvarFk_LinhaMatricula.IsPrimaryKey = False
            colvarFk_LinhaMatricula.IsForeignKey = False
            colvarFk_LinhaMatricula.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_LinhaMatricula)
            
            ' DataFalta is a DateTime column; its property maps a null to the sentinel built by
            ' New DateTime(1900,1,1) rather than to DateTime.MinValue.
            Dim colvarDataFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataFalta.ColumnName = "DataFalta"
            colvarDataFalta.DataType = DbType.DateTime
            colvarDataFalta.MaxLength = 0
            colvarDataFalta.AutoIncrement = False
            colvarDataFalta.IsNullable = True
            colvarDataFalta.IsPrimaryKey = False
            colvarDataFalta.IsForeignKey = False
            colvarDataFalta.IsReadOnly = False
            
            schema.Columns.Add(colvarDataFalta)
            
            ' AnsiString limited to 255 characters in the schema; the TipoPrograma property setter
            ' itself performs no length check.
            Dim colvarTipoPrograma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoPrograma.ColumnName = "TipoPrograma"
            colvarTipoPrograma.DataType = DbType.AnsiString
            colvarTipoPrograma.MaxLength = 255
            colvarTipoPrograma.AutoIncrement = False
            colvarTipoPrograma.IsNullable = True
            colvarTipoPrograma.IsPrimaryKey = False
            colvarTipoPrograma.IsForeignKey = False
            colvarTipoPrograma.IsReadOnly = False
            
            schema.Columns.Add(colvarTipoPrograma)
            
            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary writable columns in
            ' this schema; Insert and Update take all four as arguments and assign them before
            ' Save.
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
            
            ' The 50-character limit applies to the user-name strings written into CreatedBy and
            ' ModifiedBy.
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            
            schema.Columns.Add(colvarModifiedBy)
            
            ' FK_MotivoJustificacaoFalta and FK_ProfessorSumario come after the audit columns, so
            ' their indexes are 12 and 13, not their position among the other FK_ columns.
            Dim colvarFk_MotivoJustificacaoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_MotivoJustificacaoFalta.ColumnName = "FK_MotivoJustificacaoFalta"
            colvarFk_MotivoJustificacaoFalta.DataType = DbType.Int32
            colvarFk_MotivoJustificacaoFalta.MaxLength = 0
            colvarFk_MotivoJustificacaoFalta.AutoIncrement = False
            colvarFk_MotivoJustificacaoFalta.IsNullable = True
            colvarFk_MotivoJustificacaoFalta.IsPrimaryKey = False
            colvarFk_MotivoJustificacaoFalta.IsForeignKey = False
            colvarFk_MotivoJustificacaoFalta.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_MotivoJustificacaoFalta)
            
            Dim colvarFk_ProfessorSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_ProfessorSumario.ColumnName = "FK_ProfessorSumario"
            colvarFk_ProfessorSumario.DataType = DbType.Int32
            colvarFk_ProfessorSumario.MaxLength = 0
            colvarFk_ProfessorSumario.AutoIncrement = False
            colvarFk_ProfessorSumario.IsNullable = True
            colvarFk_ProfessorSumario.IsPrimaryKey = False
            colvarFk_ProfessorSumario.IsForeignKey = False
            colvarFk_ProfessorSumario.IsReadOnly = False
            
            schema.Columns.Add(colvarFk_ProfessorSumario)
            
            ' HoraInicio and HoraTermo are short strings of at most 10 characters, not time
            ' values, so any time formatting or parsing is left to callers.
            Dim colvarHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraInicio.ColumnName = "HoraInicio"
            colvarHoraInicio.DataType = DbType.AnsiString
            colvarHoraInicio.MaxLength = 10
            colvarHoraInicio.AutoIncrement = False
            colvarHoraInicio.IsNullable = True
            colvarHoraInicio.IsPrimaryKey = False
            colvarHoraInicio.IsForeignKey = False
            colvarHoraInicio.IsReadOnly = False
            
            schema.Columns.Add(colvarHoraInicio)
            
            Dim colvarHoraTermo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraTermo.ColumnName = "HoraTermo"
            colvarHoraTermo.DataType = DbType.AnsiString
            colvarHoraTermo.MaxLength = 10
            colvarHoraTermo.AutoIncrement = False
            colvarHoraTermo.IsNullable = True
            colvarHoraTermo.IsPrimaryKey = False
            colvarHoraTermo.IsForeignKey = False
            colvarHoraTermo.IsReadOnly = False
            
            schema.Columns.Add(colvarHoraTermo)
            
            ' Publishing into BaseSchema and registering the schema with the SubSonicProvider
            ' under the table name lets queries built elsewhere resolve this table by name; both
            ' steps happen only on the first build.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ApagouFaltaAluno",schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Starts a SubSonic Query against this table; going through Schema guarantees the column list
    ''' is built before the query uses it.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
#End Region

#Region "Props"
    
    ''' <summary>
    ''' The XmlAttribute names keep the property spelling with Pk_ and Fk_, not the database
    ''' spelling with PK_ and FK_.
    ''' </summary>
    <XmlAttribute("Pk_ApagouFaltaAluno")> 
    Public Property Pk_ApagouFaltaAluno As Integer
        Get
            ' Read as a plain Integer with no HasValue companion because the key column is
            ' declared not nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_ApagouFaltaAluno)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ApagouFaltaAluno, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Reads a nullable column into a non-nullable Integer, so a database null and a stored 0 both
    ''' read as 0; Fk_LinhaMatriculaFaltaHasValue is the way to tell them apart. The same pattern
    ''' repeats for every integer column below.
    ''' </summary>
    <XmlAttribute("Fk_LinhaMatriculaFalta")> 
    Public Property Fk_LinhaMatriculaFalta As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                ' Returning Nothing from an Integer property yields 0 in VB, not a null.
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            ' Assigning always stores a concrete value; the only way to make the column null again
            ' is to set Fk_LinhaMatriculaFaltaHasValue to False.
            SetColumnValue(Columns.Fk_LinhaMatriculaFalta, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the null flag out of serialized output, so a null column serializes as the 0
    ''' its main property returns.
    ''' </summary>
    <XmlIgnore()> 
    Public Property Fk_LinhaMatriculaFaltaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setter rules: False writes a database null; True on a null column writes 0 as a
            ' placeholder; True on a column that already has a value leaves it as it is.
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta)
            If Not(value) Then
                SetColumnValue(Columns.Fk_LinhaMatriculaFalta, Nothing)
            ElseIf value And Not varValue.HasValue Then
                ' Reached only when value is True and the column is null, so an existing value
                ' such as 7 is kept; after this a previously null column reads back as 0 with
                ' HasValue True.
                SetColumnValue(Columns.Fk_LinhaMatriculaFalta, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null-to-0 reading and HasValue pairing as Fk_LinhaMatriculaFalta, applied to
    ''' FK_TempoTipoFalta.
    ''' </summary>
    <XmlAttribute("Fk_TempoTipoFalta")> 
    Public Property Fk_TempoTipoFalta As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TempoTipoFalta)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoTipoFalta, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property Fk_TempoTipoFaltaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TempoTipoFalta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TempoTipoFalta)
            If Not(value) Then
                SetColumnValue(Columns.Fk_TempoTipoFalta, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Fk_TempoTipoFalta, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same pattern for FK_TipoFalta; a null reads as 0 here as well.
    ''' </summary>
    <XmlAttribute("Fk_TipoFalta")> 
    Public Property Fk_TipoFalta As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoFalta, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property Fk_TipoFaltaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoFalta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If Not(value) Then
                SetColumnValue(Columns.Fk_TipoFalta, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Fk_TipoFalta, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Tempo is a plain nullable integer column, not a time value, handled with the same null-to-0
    ''' mapping as the FK_ columns.
    ''' </summary>
    <XmlAttribute("Tempo")> 
    Public Property Tempo As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tempo)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Tempo, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property TempoHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tempo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tempo)
            If Not(value) Then
                SetColumnValue(Columns.Tempo, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Tempo, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same pattern for FK_LinhaMatricula, which is a different column from FK_LinhaMatriculaFalta
    ''' at index 1.
    ''' </summary>
    <XmlAttribute("Fk_LinhaMatricula")> 
    Public Property Fk_LinhaMatricula As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_LinhaMatricula, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property Fk_LinhaMatriculaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
            If Not(value) Then
                SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Fk_LinhaMatricula, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Maps a database null to the sentinel built by New DateTime(1900,1,1), so a missing date
    ''' still yields a usable DateTime; the same mapping is used by CreatedOn and ModifiedOn.
    ''' </summary>
    <XmlAttribute("DataFalta")> 
    Public Property DataFalta As DateTime
        Get
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DataFalta)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                ' A stored value equal to this sentinel looks identical to a null here;
                ' DataFaltaHasValue is the only reliable null check.
                Return New DateTime(1900,1,1)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataFalta, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Excluded from XML so only the DataFalta attribute, sentinel included, is serialized.
    ''' </summary>
    <XmlIgnore()> 
    Public Property DataFaltaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataFalta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DataFalta)
            If Not(value) Then
                SetColumnValue(Columns.DataFalta, Nothing)
            ElseIf value And Not varValue.HasValue Then
                ' Turning the flag on for a null date stores the same sentinel the getter already
                ' returned, so reads give the same result before and after.
                SetColumnValue(Columns.DataFalta, New DateTime(1900,1,1))
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' String columns have no HasValue companion; the value is passed to and from the record
    ''' unchanged.
    ''' </summary>
    <XmlAttribute("TipoPrograma")> 
    Public Property TipoPrograma As String
        Get
            Return GetColumnValue(Of String)(Columns.TipoPrograma)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TipoPrograma, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the DataFalta pattern, including the sentinel returned for a null.
    ''' </summary>
    <XmlAttribute("CreatedOn")> 
    Public Property CreatedOn As DateTime
        Get
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.CreatedOn)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return New DateTime(1900,1,1)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property CreatedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.CreatedOn)
            If Not(value) Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900,1,1))
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No length check here; the schema declares at most 50 characters.
    ''' </summary>
    <XmlAttribute("CreatedBy")> 
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the DataFalta pattern, including the sentinel returned for a null.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> 
    Public Property ModifiedOn As DateTime
        Get
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.ModifiedOn)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return New DateTime(1900,1,1)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property ModifiedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.ModifiedOn)
            If Not(value) Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900,1,1))
            End If
        End Set
    End Property
    
    <XmlAttribute("ModifiedBy")> 
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Same integer pattern; a null reads as 0 and must be checked through
    ''' Fk_MotivoJustificacaoFaltaHasValue.
    ''' </summary>
    <XmlAttribute("Fk_MotivoJustificacaoFalta")> 
    Public Property Fk_MotivoJustificacaoFalta As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property Fk_MotivoJustificacaoFaltaHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta)
            If Not(value) Then
                SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same integer pattern for FK_ProfessorSumario, index 13 in the schema.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorSumario")> 
    Public Property Fk_ProfessorSumario As Integer
        Get
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorSumario)
            If varValue.HasValue Then
                Return varValue.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorSumario, Value)
        End Set
    End Property
    
    <XmlIgnore()> 
    Public Property Fk_ProfessorSumarioHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorSumario).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorSumario)
            If Not(value) Then
                SetColumnValue(Columns.Fk_ProfessorSumario, Nothing)
            ElseIf value And Not varValue.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorSumario, 0)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Free text limited to 10 characters by the schema; no parsing or validation happens here.
    ''' </summary>
    <XmlAttribute("HoraInicio")> 
    Public Property HoraInicio As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraInicio)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraInicio, Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Same handling as HoraInicio for the other 10-character column.
    ''' </summary>
    <XmlAttribute("HoraTermo")> 
    Public Property HoraTermo As String
        Get
            Return GetColumnValue(Of String)(Columns.HoraTermo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.HoraTermo, Value)
        End Set
    End Property
    
#End Region

#Region "ForeignKey Properties"
    
#End Region

#Region "Methods"

    
    ''' <summary>
    ''' Creates and saves a new row from the given values in one call. Every Integer and DateTime
    ''' argument is non-nullable, so each of those columns is written with a value: passing 0 stores
    ''' 0, not null, and a caller that needs a null must build an instance and use the HasValue
    ''' setters instead.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_LinhaMatriculaFalta As Integer,ByVal varFk_TempoTipoFalta As Integer,ByVal varFk_TipoFalta As Integer,ByVal varTempo As Integer,ByVal varFk_LinhaMatricula As Integer,ByVal varDataFalta As DateTime,ByVal varTipoPrograma As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String,ByVal varFk_MotivoJustificacaoFalta As Integer,ByVal varFk_ProfessorSumario As Integer,ByVal varHoraInicio As String,ByVal varHoraTermo As String)
		' The parameterless constructor marks the item new, so the Save below inserts a row.
		Dim item As New ApagouFaltaAluno()
		
        ' Assignments go through the typed property setters, so each one writes by the matching
        ' name in Columns.
        item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
        
        item.Fk_TempoTipoFalta = varFk_TempoTipoFalta
        
        item.Fk_TipoFalta = varFk_TipoFalta
        
        item.Tempo = varTempo
        
        item.Fk_LinhaMatricula = varFk_LinhaMatricula
        
        ' A caller with no date to record still has to pass a DateTime here; it is stored as
        ' given, not converted to null.
        item.DataFalta = varDataFalta
        
        item.TipoPrograma = varTipoPrograma
        
        ' The audit values are taken exactly as passed.
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta
        
        item.Fk_ProfessorSumario = varFk_ProfessorSumario
        
        item.HoraInicio = varHoraInicio
        
        item.HoraTermo = varHoraTermo
        
	
		' The user name given to Save comes from the ASP.NET request's user when an HttpContext
		' exists, and otherwise from the current thread's principal, for example when this runs
		' outside a web request.
		If System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        Else
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        End If
    End Sub
    
    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_ApagouFaltaAluno with the given
    ''' values, without loading it first. No column can be left untouched or set to null, so callers
    ''' must pass the current values for anything they do not mean to change, including CreatedOn
    ''' and CreatedBy.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ApagouFaltaAluno As Integer,ByVal varFk_LinhaMatriculaFalta As Integer,ByVal varFk_TempoTipoFalta As Integer,ByVal varFk_TipoFalta As Integer,ByVal varTempo As Integer,ByVal varFk_LinhaMatricula As Integer,ByVal varDataFalta As DateTime,ByVal varTipoPrograma As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String,ByVal varFk_MotivoJustificacaoFalta As Integer,ByVal varFk_ProfessorSumario As Integer,ByVal varHoraInicio As String,ByVal varHoraTermo As String)
		' A fresh instance is used rather than a loaded one, so only the values passed in are
		' known to it.
		Dim item As New ApagouFaltaAluno()
		
		' Unlike Insert the key is set explicitly, because it selects which row is written.
		item.Pk_ApagouFaltaAluno = varPk_ApagouFaltaAluno
		
        item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
        
        item.Fk_TempoTipoFalta = varFk_TempoTipoFalta
        
        item.Fk_TipoFalta = varFk_TipoFalta
        
        item.Tempo = varTempo
        
        item.Fk_LinhaMatricula = varFk_LinhaMatricula
        
        item.DataFalta = varDataFalta
        
        item.TipoPrograma = varTipoPrograma
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta
        
        item.Fk_ProfessorSumario = varFk_ProfessorSumario
        
        item.HoraInicio = varHoraInicio
        
        item.HoraTermo = varHoraTermo
        
	    ' The constructor marked the item new; clearing IsNew before Save makes it write to the
	    ' existing row instead of inserting another one.
	    item.IsNew = False
	    
	    ' Same choice of user identity as Insert.
	    If System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        Else
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        End If
    End Sub
    
#End Region

#Region "Shared Declarations"
    
    ''' <summary>
    ''' Returns the column by position, so it depends on the Add order in GetTableSchema; going
    ''' through Schema builds that list first if needed.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ApagouFaltaAlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 1 is FK_LinhaMatriculaFalta, the second column added.
    ''' </summary>
    Public Shared ReadOnly Property Fk_LinhaMatriculaFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_TempoTipoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_TipoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property TempoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 6 is DataFalta, counting from 0 in the Add order.
    ''' </summary>
    Public Shared ReadOnly Property DataFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property TipoProgramaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 8 is CreatedOn; the four audit columns occupy 8 to 11.
    ''' </summary>
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 12 is FK_MotivoJustificacaoFalta, added after the audit columns.
    ''' </summary>
    Public Shared ReadOnly Property Fk_MotivoJustificacaoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_ProfessorSumarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property
    
    Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 15 is HoraTermo, the last column added; a column appended after it would take 16
    ''' without moving this one, while one inserted earlier would shift this index.
    ''' </summary>
    Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property
    
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the exact database column names that every property and column lookup uses as keys;
    ''' they must stay identical to the ColumnName values set in GetTableSchema. The names are
    ''' Shared, so they are read without creating a Columns value.
    ''' </summary>
    Public Structure Columns
		
        Dim x As Integer
        ''' <summary>
        ''' The strings keep the database capitalisation PK_ and FK_, while the field names use Pk_
        ''' and Fk_.
        ''' </summary>
        Public Shared Pk_ApagouFaltaAluno As String = "PK_ApagouFaltaAluno"
        Public Shared Fk_LinhaMatriculaFalta As String = "FK_LinhaMatriculaFalta"
        Public Shared Fk_TempoTipoFalta As String = "FK_TempoTipoFalta"
        Public Shared Fk_TipoFalta As String = "FK_TipoFalta"
        Public Shared Tempo As String = "Tempo"
        Public Shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
        Public Shared DataFalta As String = "DataFalta"
        Public Shared TipoPrograma As String = "TipoPrograma"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        ''' <summary>
        ''' Listed in the same order as the schema, though the lookups here are by name, not
        ''' position.
        ''' </summary>
        Public Shared Fk_MotivoJustificacaoFalta As String = "FK_MotivoJustificacaoFalta"
        Public Shared Fk_ProfessorSumario As String = "FK_ProfessorSumario"
        Public Shared HoraInicio As String = "HoraInicio"
        Public Shared HoraTermo As String = "HoraTermo"
    End Structure
    
#End Region
End Class
End Namespace
