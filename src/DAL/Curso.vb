' Maps the C_Curso table to an active-record class, Curso, and a typed list of those records,
' CursoCollection, both built on the SubSonic ActiveRecord and ActiveList bases. A shared column
' schema is built once, on the first constructor call or the first read of Schema. It is stored in
' BaseSchema and registered with the "SubSonicProvider" provider, and every instance and query
' then reads column metadata from that one object. Properties read and write row values by column
' name through GetColumnValue and SetColumnValue, using the strings held in the Columns structure,
' while the ordinal column accessors depend on the order in which GetTableSchema adds columns. The
' shared Insert and Update methods fill a fresh record from their arguments and save it under the
' current web or thread identity, and the relation properties fetch linked rows by key each time
' they are read.
Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the Curso class.
    ''' </summary>
    <Serializable()> _
    Partial Public Class CursoCollection
        Inherits ActiveList(Of Curso, CursoCollection)
        ''' <summary>
        ''' Creates an empty list. The second generic argument names this class itself, so
        ''' base-class calls that return the list come back typed as CursoCollection, in the same
        ''' way the Where(...).Load() chain in MatrizCurricularRecords returns its own list type.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the C_Curso table.
    ''' </summary>
    <Serializable()> _
    Public Class Curso
        Inherits ActiveRecord(Of Curso)
        ''' <summary>
        ''' Produces a new, unsaved record. The order is fixed: the shared schema is built first,
        ''' then SetDefaults runs through InitSetDefaults, and MarkNew comes last. Update clears
        ''' IsNew to turn a save into an update, so this flag is what makes a later Save insert the
        ''' record.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Differs from the parameterless constructor in that SetDefaults is never called. With
        ''' useDatabaseDefaults True, ForceDefaults runs instead. With False, neither defaults
        ''' method runs, so New Curso(False) reaches MarkNew with no defaults applied. The record is
        ''' still marked new in both cases.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Sole caller of SetDefaults in this class. It is used by the parameterless constructor,
        ''' the key constructor and the column-value constructor, but not by the Boolean
        ''' constructor.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key value. Defaults are applied before LoadByKey, so
        ''' any column the load fills replaces its default. MarkNew is not called on this path,
        ''' unlike the two constructors that create unsaved records.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by a single column match instead of by key, for example New Curso(Columns.Nome,
        ''' someName). The column name passed in should be one of the Columns strings, because those
        ''' strings are the database column names the schema was built with.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this before any other step. It is Shared because the schema
        ''' belongs to the type, not to an instance, and after the first call GetTableSchema does
        ''' nothing because of its IsSchemaInitialized guard.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Lazy accessor for the shared table description. If BaseSchema is still Nothing, it
        ''' builds the schema first, so CreateQuery and the ordinal column properties work even when
        ''' no Curso has been constructed yet.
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
        ''' Builds the full column description of C_Curso in memory. Each column gets its name,
        ''' DbType, length, key flags and nullability, and the six linked columns also get the name
        ''' of the table they point to. The finished table is then published through BaseSchema and
        ''' through the provider.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' Guard against repeated builds. Without it, every constructor call would create a
            ' second table object and register it again with the provider.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim cursoTable As TableSchema.Table = New TableSchema.Table("C_Curso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The provider name "SubSonicProvider" used to create this table is the same one
                ' used at the end to register it. Columns are added to this collection in a fixed
                ' order, and the ordinal accessors rely on that order; NomeColumn, for instance,
                ' expects Nome at index 1.
                cursoTable.Columns = New TableSchema.TableColumnCollection()
                cursoTable.SchemaName = "dbo"
                'columns

                Dim colvarPkCurso As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' Auto-increment, not-nullable primary key, so the database assigns its value.
                ' Insert therefore never sets Pk_Curso, while Update must receive it to identify
                ' the row it writes.
                colvarPkCurso.ColumnName = "PK_Curso"
                colvarPkCurso.DataType = DbType.Int32
                colvarPkCurso.MaxLength = 0
                colvarPkCurso.AutoIncrement = True
                colvarPkCurso.IsNullable = False
                colvarPkCurso.IsPrimaryKey = True
                colvarPkCurso.IsForeignKey = False
                colvarPkCurso.IsReadOnly = False
                cursoTable.Columns.Add(colvarPkCurso)

                Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' Nome is the only text column marked not nullable. Every other AnsiString column
                ' in this table allows null. MaxLength is the declared width of the column, here
                ' 200.
                colvarNome.ColumnName = "Nome"
                colvarNome.DataType = DbType.AnsiString
                colvarNome.MaxLength = 200
                colvarNome.AutoIncrement = False
                colvarNome.IsNullable = False
                colvarNome.IsPrimaryKey = False
                colvarNome.IsForeignKey = False
                colvarNome.IsReadOnly = False
                cursoTable.Columns.Add(colvarNome)

                Dim colvarAbreviatura As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarAbreviatura.ColumnName = "Abreviatura"
                colvarAbreviatura.DataType = DbType.AnsiString
                colvarAbreviatura.MaxLength = 50
                colvarAbreviatura.AutoIncrement = False
                colvarAbreviatura.IsNullable = True
                colvarAbreviatura.IsPrimaryKey = False
                colvarAbreviatura.IsForeignKey = False
                colvarAbreviatura.IsReadOnly = False
                cursoTable.Columns.Add(colvarAbreviatura)

                Dim colvarAnoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' DefaultSetting holds the SQL Server default expression as text. The expression
                ' "((1))" evaluates to 1, so AnoInicial and Duracao both default to 1 when the
                ' database supplies the value.
                colvarAnoInicial.ColumnName = "AnoInicial"
                colvarAnoInicial.DataType = DbType.Int32
                colvarAnoInicial.MaxLength = 0
                colvarAnoInicial.AutoIncrement = False
                colvarAnoInicial.IsNullable = False
                colvarAnoInicial.IsPrimaryKey = False
                colvarAnoInicial.IsForeignKey = False
                colvarAnoInicial.IsReadOnly = False
                colvarAnoInicial.DefaultSetting = "((1))"
                cursoTable.Columns.Add(colvarAnoInicial)

                Dim colvarDuracao As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarDuracao.ColumnName = "Duracao"
                colvarDuracao.DataType = DbType.Int32
                colvarDuracao.MaxLength = 0
                colvarDuracao.AutoIncrement = False
                colvarDuracao.IsNullable = False
                colvarDuracao.IsPrimaryKey = False
                colvarDuracao.IsForeignKey = False
                colvarDuracao.IsReadOnly = False
                colvarDuracao.DefaultSetting = "((1))"
                cursoTable.Columns.Add(colvarDuracao)

                Dim colvarFkSistemaEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' First of six columns flagged IsForeignKey with a ForeignKeyTableName. All six
                ' are Int32, and each has a matching relation property in the ForeignKey
                ' Properties region. Only FK_AreaFormacaoMisi among them is nullable.
                colvarFkSistemaEnsino.ColumnName = "FK_SistemaEnsino"
                colvarFkSistemaEnsino.DataType = DbType.Int32
                colvarFkSistemaEnsino.MaxLength = 0
                colvarFkSistemaEnsino.AutoIncrement = False
                colvarFkSistemaEnsino.IsNullable = False
                colvarFkSistemaEnsino.IsPrimaryKey = False
                colvarFkSistemaEnsino.IsForeignKey = True
                colvarFkSistemaEnsino.IsReadOnly = False

                colvarFkSistemaEnsino.ForeignKeyTableName = "C_SistemaEnsino"
                cursoTable.Columns.Add(colvarFkSistemaEnsino)

                Dim colvarFkNivelEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarFkNivelEnsino.ColumnName = "FK_NivelEnsino"
                colvarFkNivelEnsino.DataType = DbType.Int32
                colvarFkNivelEnsino.MaxLength = 0
                colvarFkNivelEnsino.AutoIncrement = False
                colvarFkNivelEnsino.IsNullable = False
                colvarFkNivelEnsino.IsPrimaryKey = False
                colvarFkNivelEnsino.IsForeignKey = True
                colvarFkNivelEnsino.IsReadOnly = False

                colvarFkNivelEnsino.ForeignKeyTableName = "C_NivelEnsino"
                cursoTable.Columns.Add(colvarFkNivelEnsino)

                Dim colvarFkTipoAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarFkTipoAvaliacao.ColumnName = "FK_TipoAvaliacao"
                colvarFkTipoAvaliacao.DataType = DbType.Int32
                colvarFkTipoAvaliacao.MaxLength = 0
                colvarFkTipoAvaliacao.AutoIncrement = False
                colvarFkTipoAvaliacao.IsNullable = False
                colvarFkTipoAvaliacao.IsPrimaryKey = False
                colvarFkTipoAvaliacao.IsForeignKey = True
                colvarFkTipoAvaliacao.IsReadOnly = False

                colvarFkTipoAvaliacao.ForeignKeyTableName = "C_TipoAvaliacao"
                cursoTable.Columns.Add(colvarFkTipoAvaliacao)

                Dim colvarFkTipologiaCurso As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarFkTipologiaCurso.ColumnName = "FK_TipologiaCurso"
                colvarFkTipologiaCurso.DataType = DbType.Int32
                colvarFkTipologiaCurso.MaxLength = 0
                colvarFkTipologiaCurso.AutoIncrement = False
                colvarFkTipologiaCurso.IsNullable = False
                colvarFkTipologiaCurso.IsPrimaryKey = False
                colvarFkTipologiaCurso.IsForeignKey = True
                colvarFkTipologiaCurso.IsReadOnly = False

                colvarFkTipologiaCurso.ForeignKeyTableName = "C_TipologiaCurso"
                cursoTable.Columns.Add(colvarFkTipologiaCurso)

                Dim colvarFkAreaFormacao As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarFkAreaFormacao.ColumnName = "FK_AreaFormacao"
                colvarFkAreaFormacao.DataType = DbType.Int32
                colvarFkAreaFormacao.MaxLength = 0
                colvarFkAreaFormacao.AutoIncrement = False
                colvarFkAreaFormacao.IsNullable = False
                colvarFkAreaFormacao.IsPrimaryKey = False
                colvarFkAreaFormacao.IsForeignKey = True
                colvarFkAreaFormacao.IsReadOnly = False

                colvarFkAreaFormacao.ForeignKeyTableName = "C_AreaFormacao"
                cursoTable.Columns.Add(colvarFkAreaFormacao)

                Dim colvarFkAreaFormacaoMisi As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' Nullable link. Because it allows null, its property is read through Nullable(Of
                ' Integer), and it has a companion HasValue property, unlike the five required
                ' links above it.
                colvarFkAreaFormacaoMisi.ColumnName = "FK_AreaFormacaoMisi"
                colvarFkAreaFormacaoMisi.DataType = DbType.Int32
                colvarFkAreaFormacaoMisi.MaxLength = 0
                colvarFkAreaFormacaoMisi.AutoIncrement = False
                colvarFkAreaFormacaoMisi.IsNullable = True
                colvarFkAreaFormacaoMisi.IsPrimaryKey = False
                colvarFkAreaFormacaoMisi.IsForeignKey = True
                colvarFkAreaFormacaoMisi.IsReadOnly = False

                colvarFkAreaFormacaoMisi.ForeignKeyTableName = "C_AreaFormacaoMISI"
                cursoTable.Columns.Add(colvarFkAreaFormacaoMisi)

                Dim colvarSaidaProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarSaidaProfissional.ColumnName = "SaidaProfissional"
                colvarSaidaProfissional.DataType = DbType.AnsiString
                colvarSaidaProfissional.MaxLength = 100
                colvarSaidaProfissional.AutoIncrement = False
                colvarSaidaProfissional.IsNullable = True
                colvarSaidaProfissional.IsPrimaryKey = False
                colvarSaidaProfissional.IsForeignKey = False
                colvarSaidaProfissional.IsReadOnly = False
                cursoTable.Columns.Add(colvarSaidaProfissional)

                Dim colvarFamiliaProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarFamiliaProfissional.ColumnName = "FamiliaProfissional"
                colvarFamiliaProfissional.DataType = DbType.AnsiString
                colvarFamiliaProfissional.MaxLength = 100
                colvarFamiliaProfissional.AutoIncrement = False
                colvarFamiliaProfissional.IsNullable = True
                colvarFamiliaProfissional.IsPrimaryKey = False
                colvarFamiliaProfissional.IsForeignKey = False
                colvarFamiliaProfissional.IsReadOnly = False
                cursoTable.Columns.Add(colvarFamiliaProfissional)

                Dim colvarPortaria As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarPortaria.ColumnName = "Portaria"
                colvarPortaria.DataType = DbType.AnsiString
                colvarPortaria.MaxLength = 200
                colvarPortaria.AutoIncrement = False
                colvarPortaria.IsNullable = True
                colvarPortaria.IsPrimaryKey = False
                colvarPortaria.IsForeignKey = False
                colvarPortaria.IsReadOnly = False
                cursoTable.Columns.Add(colvarPortaria)

                Dim colvarDataPortaria As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarDataPortaria.ColumnName = "DataPortaria"
                colvarDataPortaria.DataType = DbType.AnsiString
                colvarDataPortaria.MaxLength = 100
                colvarDataPortaria.AutoIncrement = False
                colvarDataPortaria.IsNullable = True
                colvarDataPortaria.IsPrimaryKey = False
                colvarDataPortaria.IsForeignKey = False
                colvarDataPortaria.IsReadOnly = False
                cursoTable.Columns.Add(colvarDataPortaria)

                Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' FK_Escola is nullable but not flagged as a foreign key. It therefore has no
                ' ForeignKeyTableName and no relation property in the ForeignKey Properties
                ' region.
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False
                cursoTable.Columns.Add(colvarFkEscola)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' "(getdate())" is the SQL Server current date and time. CreatedOn and ModifiedOn
                ' are both not nullable and carry this same default.
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = False
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                colvarCreatedOn.DefaultSetting = "(getdate())"
                cursoTable.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                cursoTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = False
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                colvarModifiedOn.DefaultSetting = "(getdate())"
                cursoTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                cursoTable.Columns.Add(colvarModifiedBy)

                Dim colvarCod_Me As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' The database spells this column "Cod_ME", while the property and the Columns
                ' field are named Cod_Me. Lookups still work because Columns.Cod_Me holds the
                ' database spelling.
                colvarCod_Me.ColumnName = "Cod_ME"
                colvarCod_Me.DataType = DbType.Int32
                colvarCod_Me.MaxLength = 0
                colvarCod_Me.AutoIncrement = False
                colvarCod_Me.IsNullable = True
                colvarCod_Me.IsPrimaryKey = False
                colvarCod_Me.IsForeignKey = False
                colvarCod_Me.IsReadOnly = False
                cursoTable.Columns.Add(colvarCod_Me)

                Dim colvarAreaFormacaoUFCD As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarAreaFormacaoUFCD.ColumnName = "AreaFormacaoUFCD"
                colvarAreaFormacaoUFCD.DataType = DbType.AnsiString
                colvarAreaFormacaoUFCD.MaxLength = 50
                colvarAreaFormacaoUFCD.AutoIncrement = False
                colvarAreaFormacaoUFCD.IsNullable = True
                colvarAreaFormacaoUFCD.IsPrimaryKey = False
                colvarAreaFormacaoUFCD.IsForeignKey = False
                colvarAreaFormacaoUFCD.IsReadOnly = False
                cursoTable.Columns.Add(colvarAreaFormacaoUFCD)

                Dim colvarCodigoReferenciaUFCD As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarCodigoReferenciaUFCD.ColumnName = "CodigoReferenciaUFCD"
                colvarCodigoReferenciaUFCD.DataType = DbType.AnsiString
                colvarCodigoReferenciaUFCD.MaxLength = 50
                colvarCodigoReferenciaUFCD.AutoIncrement = False
                colvarCodigoReferenciaUFCD.IsNullable = True
                colvarCodigoReferenciaUFCD.IsPrimaryKey = False
                colvarCodigoReferenciaUFCD.IsForeignKey = False
                colvarCodigoReferenciaUFCD.IsReadOnly = False
                cursoTable.Columns.Add(colvarCodigoReferenciaUFCD)

                Dim colvarCursoOficial As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                ' Nullable Boolean column. Like CursoComUC, it is exposed as a plain Boolean
                ' together with a HasValue companion, so a null can be told apart from a stored
                ' False.
                colvarCursoOficial.ColumnName = "CursoOficial"
                colvarCursoOficial.DataType = DbType.Boolean
                colvarCursoOficial.MaxLength = 0
                colvarCursoOficial.AutoIncrement = False
                colvarCursoOficial.IsNullable = True
                colvarCursoOficial.IsPrimaryKey = False
                colvarCursoOficial.IsForeignKey = False
                colvarCursoOficial.IsReadOnly = False
                cursoTable.Columns.Add(colvarCursoOficial)

                Dim colvarCodigoInternoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarCodigoInternoCurso.ColumnName = "CodigoInternoCurso"
                colvarCodigoInternoCurso.DataType = DbType.Int32
                colvarCodigoInternoCurso.MaxLength = 0
                colvarCodigoInternoCurso.AutoIncrement = False
                colvarCodigoInternoCurso.IsNullable = True
                colvarCodigoInternoCurso.IsPrimaryKey = False
                colvarCodigoInternoCurso.IsForeignKey = False
                colvarCodigoInternoCurso.IsReadOnly = False
                cursoTable.Columns.Add(colvarCodigoInternoCurso)

                Dim colvarCursoComUC As TableSchema.TableColumn = New TableSchema.TableColumn(cursoTable)
                colvarCursoComUC.ColumnName = "CursoComUC"
                colvarCursoComUC.DataType = DbType.Boolean
                colvarCursoComUC.MaxLength = 0
                colvarCursoComUC.AutoIncrement = False
                colvarCursoComUC.IsNullable = True
                colvarCursoComUC.IsPrimaryKey = False
                colvarCursoComUC.IsForeignKey = False
                colvarCursoComUC.IsReadOnly = False
                cursoTable.Columns.Add(colvarCursoComUC)

                ' Publishes the finished table in the shared BaseSchema that Schema returns.
                ' Before this assignment runs, Schema sees Nothing and would start a build of its
                ' own.
                BaseSchema = cursoTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("C_Curso", cursoTable)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        Public Shared Function CreateQuery() As Query
            ' Each call returns a new Query over the shared schema. Going through Schema ensures
            ' the schema is built first if no record has been constructed yet.
            Return New Query(Schema)
        End Function
#End Region

#Region "Properties"
        ''' <summary>
        ''' Every value property below passes straight through to the base class. The getter reads,
        ''' and the setter writes, the record's value under the Columns name, so each Columns string
        ''' must equal a ColumnName added in GetTableSchema.
        ''' </summary>
        <XmlAttribute("Pk_Curso")> _
        Public Property Pk_Curso() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Curso)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Curso, value)
            End Set
        End Property

        <XmlAttribute("Nome")> _
        Public Property Nome() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nome)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property

        <XmlAttribute("Abreviatura")> _
        Public Property Abreviatura() As String
            Get
                Return GetColumnValue(Of String)(Columns.Abreviatura)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Abreviatura, value)
            End Set
        End Property

        <XmlAttribute("AnoInicial")> _
        Public Property AnoInicial() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.AnoInicial)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoInicial, value)
            End Set
        End Property

        <XmlAttribute("Duracao")> _
        Public Property Duracao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Duracao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Duracao, value)
            End Set
        End Property

        <XmlAttribute("Fk_SistemaEnsino")> _
        Public Property Fk_SistemaEnsino() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_SistemaEnsino)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_SistemaEnsino, value)
            End Set
        End Property

        <XmlAttribute("Fk_NivelEnsino")> _
        Public Property Fk_NivelEnsino() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_NivelEnsino)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_NivelEnsino, value)
            End Set
        End Property

        <XmlAttribute("Fk_TipoAvaliacao")> _
        Public Property Fk_TipoAvaliacao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_TipoAvaliacao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_TipoAvaliacao, value)
            End Set
        End Property

        <XmlAttribute("Fk_TipologiaCurso")> _
        Public Property Fk_TipologiaCurso() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_TipologiaCurso)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_TipologiaCurso, value)
            End Set
        End Property

        <XmlAttribute("Fk_AreaFormacao")> _
        Public Property Fk_AreaFormacao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_AreaFormacao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_AreaFormacao, value)
            End Set
        End Property

        <XmlAttribute("Fk_AreaFormacaoMisi")> _
        Public Property Fk_AreaFormacaoMisi() As Integer
            Get
                ' A nullable column exposed as a plain Integer. A null value is read as
                ' Nullable(Of Integer) and returned as 0, so 0 here can mean either null or a
                ' stored zero. Fk_AreaFormacaoMisiHasValue tells the two apart.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AreaFormacaoMisi)
                Return If(result Is Nothing, CType(Nothing, Integer), result.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_AreaFormacaoMisi, value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this helper out of XML serialization, which carries only the value
        ''' attribute declared on Fk_AreaFormacaoMisi.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_AreaFormacaoMisiHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AreaFormacaoMisi)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AreaFormacaoMisi)
                ' False stores Nothing, making the column null. True writes 0 only when the column
                ' is currently null and leaves an existing value alone. Worked cases: null then
                ' True gives 0, 7 then True stays 7, and 7 then False gives null.
                If Not value Then
                    SetColumnValue(Columns.Fk_AreaFormacaoMisi, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Fk_AreaFormacaoMisi, 0)
                End If
            End Set
        End Property

        <XmlAttribute("SaidaProfissional")> _
        Public Property SaidaProfissional() As String
            Get
                Return GetColumnValue(Of String)(Columns.SaidaProfissional)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.SaidaProfissional, value)
            End Set
        End Property

        <XmlAttribute("FamiliaProfissional")> _
        Public Property FamiliaProfissional() As String
            Get
                Return GetColumnValue(Of String)(Columns.FamiliaProfissional)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.FamiliaProfissional, value)
            End Set
        End Property

        <XmlAttribute("Portaria")> _
        Public Property Portaria() As String
            Get
                Return GetColumnValue(Of String)(Columns.Portaria)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Portaria, value)
            End Set
        End Property

        <XmlAttribute("DataPortaria")> _
        Public Property DataPortaria() As String
            Get
                Return GetColumnValue(Of String)(Columns.DataPortaria)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.DataPortaria, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' Same null-to-0 conversion as Fk_AreaFormacaoMisi. A row with a null FK_Escola
                ' reads 0 here, and Fk_EscolaHasValue reads False.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                Return If(result Is Nothing, CType(Nothing, Integer), result.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Fk_EscolaHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                ' Same rules as the other HasValue setters. False makes FK_Escola null, and True
                ' fills in 0 only if it was null.
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Return GetColumnValue(Of DateTime)(Columns.CreatedOn)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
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
        Public Property ModifiedOn() As DateTime
            Get
                Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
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

        <XmlAttribute("Cod_Me")> _
        Public Property Cod_Me() As Integer
            Get
                ' A null Cod_ME reads as 0. Cod_MeHasValue distinguishes that case from a stored
                ' 0.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Me)
                Return If(result Is Nothing, CType(Nothing, Integer), result.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Cod_Me, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Cod_MeHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Me)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Me)
                ' False clears Cod_ME to null. True writes 0 only when no value is present yet.
                If Not value Then
                    SetColumnValue(Columns.Cod_Me, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Cod_Me, 0)
                End If
            End Set
        End Property

        <XmlAttribute("AreaFormacaoUFCD")> _
        Public Property AreaFormacaoUFCD() As String
            Get
                Return GetColumnValue(Of String)(Columns.AreaFormacaoUFCD)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.AreaFormacaoUFCD, value)
            End Set
        End Property

        <XmlAttribute("CodigoReferenciaUFCD")> _
        Public Property CodigoReferenciaUFCD() As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoReferenciaUFCD)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CodigoReferenciaUFCD, value)
            End Set
        End Property

        <XmlAttribute("CursoOficial")> _
        Public Property CursoOficial() As Boolean
            Get
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoOficial)
                ' A null CursoOficial reads as False, the default Boolean, so it cannot be told
                ' from a stored False without CursoOficialHasValue.
                Return If(result Is Nothing, CType(Nothing, Boolean), result.Value)
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.CursoOficial, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [CursoOficialHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoOficial)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoOficial)
                ' Setting True on a null column writes False, not True. The flag only makes a
                ' value present; assigning CursoOficial itself is what chooses the value.
                If Not value Then
                    SetColumnValue(Columns.CursoOficial, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.CursoOficial, False)
                End If
            End Set
        End Property

        <XmlAttribute("CodigoInternoCurso")> _
        Public Property CodigoInternoCurso() As Integer
            Get
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInternoCurso)
                ' A null CodigoInternoCurso reads as 0. CodigoInternoCursoHasValue reports whether
                ' the column actually holds a value.
                Return If(result Is Nothing, CType(Nothing, Integer), result.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CodigoInternoCurso, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [CodigoInternoCursoHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInternoCurso)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoInternoCurso)
                ' False nulls the column. True writes 0 only when the column is null, so an
                ' existing code is kept.
                If Not value Then
                    SetColumnValue(Columns.CodigoInternoCurso, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.CodigoInternoCurso, 0)
                End If
            End Set
        End Property

        <XmlAttribute("CursoComUC")> _
        Public Property CursoComUC() As Boolean
            Get
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoComUC)
                ' A null CursoComUC reads as False. Check CursoComUCHasValue before treating False
                ' as a stored answer.
                Return If(result Is Nothing, CType(Nothing, Boolean), result.Value)
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.CursoComUC, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [CursoComUCHasValue]() As Boolean
            Get
                Return If((GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoComUC)).HasValue, True, False)
            End Get
            Set(ByVal value As Boolean)
                Dim current As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CursoComUC)
                ' As with CursoOficialHasValue, True on a null column stores False, and False
                ' stores null.
                If Not value Then
                    SetColumnValue(Columns.CursoComUC, Nothing)
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.CursoComUC, False)
                End If
            End Set
        End Property

#End Region


#Region "ForeignKey Properties"

        '''<summary>
        '''Returns a MatrizCurricularCollection collection from the DB.
        '''</summary>
        Public Function MatrizCurricularRecords() As MatrizCurricularCollection
            ' Runs a database query on every call and returns a freshly loaded list each time. The
            ' filter is MatrizCurricular.Fk_Curso equal to this record's current Pk_Curso value.
            Return (New MatrizCurricularCollection()).Where(MatrizCurricular.Columns.Fk_Curso, Pk_Curso).Load()
        End Function

        ''' <summary>
        ''' Fetches the linked row by key on every read, with no caching in this class. The setter
        ''' copies the given row's primary key into FK_AreaFormacao, so it needs a non-Nothing
        ''' argument, and the change reaches the database only when this record is saved.
        ''' </summary>
        Public Property AreaFormacao() As AreaFormacao
            Get
                Return AreaFormacao.FetchByID(Fk_AreaFormacao)
            End Get
            Set(ByVal value As AreaFormacao)
                SetColumnValue("FK_AreaFormacao", value.Pk_AreaFormacao)
            End Set
        End Property

        Public Property AreaFormacaoMISI() As AreaFormacaoMISI
            Get
                ' Looks up by Fk_AreaFormacaoMisi, which turns a null column into 0. A course with
                ' no such link therefore fetches key 0.
                Return AreaFormacaoMISI.FetchByID(Fk_AreaFormacaoMisi)
            End Get
            Set(ByVal value As AreaFormacaoMISI)
                SetColumnValue("FK_AreaFormacaoMisi", value.Pk_AreaFormacaoMISI)
            End Set
        End Property

        Public Property TipologiaCurso() As TipologiaCurso
            Get
                ' Same pattern as AreaFormacao: a fetch by FK_TipologiaCurso on each read, and a
                ' key copy on write.
                Return TipologiaCurso.FetchByID(Fk_TipologiaCurso)
            End Get
            Set(ByVal value As TipologiaCurso)
                SetColumnValue("FK_TipologiaCurso", value.Pk_TipologiaCurso)
            End Set
        End Property

        Public Property SistemaEnsino() As SistemaEnsino
            Get
                ' Fetches the SistemaEnsino row named by FK_SistemaEnsino on each read. The setter
                ' writes that row's key back into the column.
                Return SistemaEnsino.FetchByID(Fk_SistemaEnsino)
            End Get
            Set(ByVal value As SistemaEnsino)
                SetColumnValue("FK_SistemaEnsino", value.Pk_SistemaEnsino)
            End Set
        End Property

        Public Property TipoAvaliacao() As TipoAvaliacao
            Get
                ' Fetch-on-read and key-copy-on-write for FK_TipoAvaliacao.
                Return TipoAvaliacao.FetchByID(Fk_TipoAvaliacao)
            End Get
            Set(ByVal value As TipoAvaliacao)
                SetColumnValue("FK_TipoAvaliacao", value.Pk_TipoAvaliacao)
            End Set
        End Property

        Public Property NivelEnsino() As NivelEnsino
            Get
                ' Fetch-on-read and key-copy-on-write for FK_NivelEnsino.
                Return NivelEnsino.FetchByID(Fk_NivelEnsino)
            End Get
            Set(ByVal value As NivelEnsino)
                SetColumnValue("FK_NivelEnsino", value.Pk_NivelEnsino)
            End Set
        End Property

#End Region

#Region "Create and Update Procs"
        ''' <summary>
        ''' Creates and saves a row in one call. A fresh Curso, with SetDefaults applied and marked
        ''' new by its constructor, gets every non-key column from the arguments, and Save then
        ''' takes the insert path. The nullable columns are assigned through plain Integer and
        ''' Boolean properties, so they are always stored as values; varFk_Escola = 0, for example,
        ''' stores 0 and never null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varNome As String, ByVal varAbreviatura As String, ByVal varAnoInicial As Integer, ByVal varDuracao As Integer, ByVal varFk_SistemaEnsino As Integer, ByVal varFk_NivelEnsino As Integer, ByVal varFk_TipoAvaliacao As Integer, ByVal varFk_TipologiaCurso As Integer, ByVal varFk_AreaFormacao As Integer, ByVal varFk_AreaFormacaoMisi As Integer, ByVal varSaidaProfissional As String, ByVal varFamiliaProfissional As String, ByVal varPortaria As String, ByVal varDataPortaria As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varCod_Me As Integer, ByVal varAreaFormacaoUFCD As String, ByVal varCodigoReferenciaUFCD As String, ByVal varCursoOficial As Boolean, ByVal varCodigoInternoCurso As Integer, ByVal varCursoComUC As Boolean)
            Dim item As New Curso()

            item.Nome = varNome

            item.Abreviatura = varAbreviatura

            item.AnoInicial = varAnoInicial

            item.Duracao = varDuracao

            item.Fk_SistemaEnsino = varFk_SistemaEnsino

            item.Fk_NivelEnsino = varFk_NivelEnsino

            item.Fk_TipoAvaliacao = varFk_TipoAvaliacao

            item.Fk_TipologiaCurso = varFk_TipologiaCurso

            item.Fk_AreaFormacao = varFk_AreaFormacao

            item.Fk_AreaFormacaoMisi = varFk_AreaFormacaoMisi

            item.SaidaProfissional = varSaidaProfissional

            item.FamiliaProfissional = varFamiliaProfissional

            item.Portaria = varPortaria

            item.DataPortaria = varDataPortaria

            item.Fk_Escola = varFk_Escola

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Cod_Me = varCod_Me

            item.AreaFormacaoUFCD = varAreaFormacaoUFCD

            item.CodigoReferenciaUFCD = varCodigoReferenciaUFCD

            item.CursoOficial = varCursoOficial

            item.CodigoInternoCurso = varCodigoInternoCurso

            item.CursoComUC = varCursoComUC

            ' Chooses the name passed to Save. Inside an HTTP request it is the web user's
            ' identity name; otherwise it is the identity name on the current thread's principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes over an existing row without reading it first. A new object receives the given
        ''' Pk_Curso and every other column from the arguments, so callers must pass complete
        ''' values, including CreatedOn and CreatedBy, or those columns take whatever was passed.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Curso As Integer, ByVal varNome As String, ByVal varAbreviatura As String, ByVal varAnoInicial As Integer, ByVal varDuracao As Integer, ByVal varFk_SistemaEnsino As Integer, ByVal varFk_NivelEnsino As Integer, ByVal varFk_TipoAvaliacao As Integer, ByVal varFk_TipologiaCurso As Integer, ByVal varFk_AreaFormacao As Integer, ByVal varFk_AreaFormacaoMisi As Integer, ByVal varSaidaProfissional As String, ByVal varFamiliaProfissional As String, ByVal varPortaria As String, ByVal varDataPortaria As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varCod_Me As Integer, ByVal varAreaFormacaoUFCD As String, ByVal varCodigoReferenciaUFCD As String, ByVal varCursoOficial As Boolean, ByVal varCodigoInternoCurso As Integer, ByVal varCursoComUC As Boolean)
            Dim item As New Curso()

            item.Pk_Curso = varPk_Curso

            item.Nome = varNome

            item.Abreviatura = varAbreviatura

            item.AnoInicial = varAnoInicial

            item.Duracao = varDuracao

            item.Fk_SistemaEnsino = varFk_SistemaEnsino

            item.Fk_NivelEnsino = varFk_NivelEnsino

            item.Fk_TipoAvaliacao = varFk_TipoAvaliacao

            item.Fk_TipologiaCurso = varFk_TipologiaCurso

            item.Fk_AreaFormacao = varFk_AreaFormacao

            item.Fk_AreaFormacaoMisi = varFk_AreaFormacaoMisi

            item.SaidaProfissional = varSaidaProfissional

            item.FamiliaProfissional = varFamiliaProfissional

            item.Portaria = varPortaria

            item.DataPortaria = varDataPortaria

            item.Fk_Escola = varFk_Escola

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Cod_Me = varCod_Me

            item.AreaFormacaoUFCD = varAreaFormacaoUFCD

            item.CodigoReferenciaUFCD = varCodigoReferenciaUFCD

            item.CursoOficial = varCursoOficial

            item.CodigoInternoCurso = varCodigoInternoCurso

            item.CursoComUC = varCursoComUC

            ' Clears the new flag that the constructor set, so Save updates the row identified by
            ' Pk_Curso. Without this line, Save would take the insert path instead.
            item.IsNew = False


            ' Same identity choice as in Insert: the web user inside a request, otherwise the
            ' thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

        Public Shared ReadOnly Property Pk_CursoColumn() As TableSchema.TableColumn
            Get
                ' Ordinal accessor. Index 0 is PK_Curso only because GetTableSchema adds it first.
                ' Moving or inserting an Add call there shifts every index below, and NomeColumn,
                ' for example, would then return a different column.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property AnoInicialColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DuracaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SistemaEnsinoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_NivelEnsinoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TipoAvaliacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TipologiaCursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_AreaFormacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_AreaFormacaoMisiColumn() As TableSchema.TableColumn
            Get
                ' Index 10 corresponds to the eleventh Add call, FK_AreaFormacaoMisi. The
                ' preceding indices run 0 for PK_Curso through 9 for FK_AreaFormacao.
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property SaidaProfissionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property FamiliaProfissionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property PortariaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property DataPortariaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                ' Index 15 is FK_Escola, added after the four text columns at indices 11 to 14.
                Return Schema.Columns(15)
            End Get
        End Property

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

        Public Shared ReadOnly Property Cod_MeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(20)
            End Get
        End Property

        Public Shared ReadOnly Property AreaFormacaoUFCDColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoReferenciaUFCDColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property

        Public Shared ReadOnly Property CursoOficialColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(23)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoInternoCursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(24)
            End Get
        End Property

        Public Shared ReadOnly Property CursoComUCColumn() As TableSchema.TableColumn
            Get
                ' Index 25 is CursoComUC, the last of the 26 columns GetTableSchema adds, so it is
                ' the highest valid index.
                Return Schema.Columns(25)
            End Get
        End Property

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names as shared strings, used as lookup keys by the properties
        ''' and by callers such as LoadByParam. It is the values that must match the schema, not the
        ''' field names; Cod_Me, for example, maps to "Cod_ME".
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member variable or
            ''' event. This field satisfies that rule, since every other member here is Shared.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_Curso As String = "PK_Curso"
            Public Shared Nome As String = "Nome"
            Public Shared Abreviatura As String = "Abreviatura"
            Public Shared AnoInicial As String = "AnoInicial"
            Public Shared Duracao As String = "Duracao"
            Public Shared Fk_SistemaEnsino As String = "FK_SistemaEnsino"
            Public Shared Fk_NivelEnsino As String = "FK_NivelEnsino"
            Public Shared Fk_TipoAvaliacao As String = "FK_TipoAvaliacao"
            Public Shared Fk_TipologiaCurso As String = "FK_TipologiaCurso"
            Public Shared Fk_AreaFormacao As String = "FK_AreaFormacao"
            Public Shared Fk_AreaFormacaoMisi As String = "FK_AreaFormacaoMisi"
            Public Shared SaidaProfissional As String = "SaidaProfissional"
            Public Shared FamiliaProfissional As String = "FamiliaProfissional"
            Public Shared Portaria As String = "Portaria"
            Public Shared DataPortaria As String = "DataPortaria"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Cod_Me As String = "Cod_ME"
            Public Shared AreaFormacaoUFCD As String = "AreaFormacaoUFCD"
            Public Shared CodigoReferenciaUFCD As String = "CodigoReferenciaUFCD"
            Public Shared CursoOficial As String = "CursoOficial"
            Public Shared CodigoInternoCurso As String = "CodigoInternoCurso"
            Public Shared CursoComUC As String = "CursoComUC"
        End Structure

#End Region
#Region "Update PK Collections"

        Public Sub SetPKValues()
        End Sub
#End Region
#Region "Deep Save"

        ''' <summary>
        ''' Saves only this record, through the parameterless Save.
        ''' </summary>
        Public Sub DeepSave()
            Save()

        End Sub
#End Region
    End Class
End Namespace
