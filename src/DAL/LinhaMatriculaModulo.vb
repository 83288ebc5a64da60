' Maps one row of the dbo.M_LinhaMatriculaModulo table onto a SubSonic ActiveRecord object. The
' row holds a grade with its provisional, proposed and authorised variants, audit stamps, and
' links to a LinhaMatricula row and a DistribuicaoModulo row. GetTableSchema builds the table
' description once, stores it in BaseSchema and registers it with the "SubSonicProvider" provider.
' The constructors, the Schema property and the typed column accessors all reach that schema
' before they touch column data. Each typed property reads and writes the record's column store
' through the names in the Columns structure, and the shared Insert and Update methods fill a
' fresh object from parameters and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Serializable allows instances to go through runtime serialization, for example into session or
''' cache stores that need it. The XmlAttribute and XmlIgnore markers on the properties separately
''' control what XmlSerializer writes.
''' </summary>
<Serializable()> _
Public Class LinhaMatriculaModulo
    Inherits ActiveRecord(Of LinhaMatriculaModulo)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a blank record meant for insertion. The schema is ensured first so the column list
    ''' exists before defaults are applied. MarkNew then flags the record as new, so a later Save
    ''' inserts a row instead of updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. Passing True applies
    ''' ForceDefaults instead, and passing False leaves the columns without any default step.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        ' MarkNew runs on both branches, so a record built with False still saves as an insert
        ' even though no defaults were applied to it.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Thin wrapper that lets the parameterless constructor and the loading constructors share the
    ''' same default step.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are applied before the load, so any column the load does not fill keeps its
    ''' default. This constructor does not call MarkNew itself.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        ' Fills the record from the row whose primary key, PK_LinhaMatriculaModulo, equals keyID.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Same sequence as the key constructor, but the row is chosen by a column and value instead of
    ''' the key.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' columnName is matched against the schema, so pass the database spelling from the Columns
        ' structure, such as "FK_LinhaMatricula", not a property name.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared entry point used by every constructor and by the Schema property. It only delegates,
    ''' so all schema setup lives in GetTableSchema and is guarded there.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily on first access. This lets static callers such as CreateQuery and
    ''' the typed column properties work before any instance has been constructed.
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
    ''' The body runs only while IsSchemaInitialized is false, so repeated calls from constructors
    ''' cost a single check after the first. The order of the Add calls below fixes the indexes used
    ''' by the typed column properties: 0 for the primary key through 27 for NotaObs, 28 columns in
    ''' all.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_LinhaMatriculaModulo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The table is bound to the provider named "SubSonicProvider". The same name is used
            ' when the schema is registered at the end, and the two must match for later lookups
            ' by table name to find this schema.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            ' The owning schema name travels with the table description, alongside the table name
            ' given above.
            schemaTable.SchemaName = "dbo"
            'columns
            Dim colvarPkLinhaMatriculaModulo As New TableSchema.TableColumn(schemaTable)
            ' The primary key is an Int32 marked AutoIncrement, so its value comes from the
            ' database rather than from Insert, which never assigns it. It is the only column here
            ' declared non-nullable, which matches the non-nullable read in
            ' Pk_LinhaMatriculaModulo.
            colvarPkLinhaMatriculaModulo.ColumnName = "PK_LinhaMatriculaModulo"
            colvarPkLinhaMatriculaModulo.DataType = DbType.Int32
            ' MaxLength stays 0 for every numeric, Boolean and date column in this table. Only the
            ' AnsiString columns carry a length.
            colvarPkLinhaMatriculaModulo.MaxLength = 0
            colvarPkLinhaMatriculaModulo.AutoIncrement = True
            colvarPkLinhaMatriculaModulo.IsNullable = False
            colvarPkLinhaMatriculaModulo.IsPrimaryKey = True
            colvarPkLinhaMatriculaModulo.IsForeignKey = False
            colvarPkLinhaMatriculaModulo.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkLinhaMatriculaModulo)

            Dim colvarFkLinhaMatricula As New TableSchema.TableColumn(schemaTable)
            ' Nullable foreign key to M_LinhaMatricula. The LinhaMatricula navigation property
            ' looks up the related row through this value.
            colvarFkLinhaMatricula.ColumnName = "FK_LinhaMatricula"
            colvarFkLinhaMatricula.DataType = DbType.Int32
            colvarFkLinhaMatricula.MaxLength = 0
            colvarFkLinhaMatricula.AutoIncrement = False
            colvarFkLinhaMatricula.IsNullable = True
            colvarFkLinhaMatricula.IsPrimaryKey = False
            colvarFkLinhaMatricula.IsForeignKey = True
            colvarFkLinhaMatricula.IsReadOnly = False
            colvarFkLinhaMatricula.ForeignKeyTableName = "M_LinhaMatricula"
            schemaTable.Columns.Add(colvarFkLinhaMatricula)

            Dim colvarFkDistribuicaoModulo As New TableSchema.TableColumn(schemaTable)
            ' Nullable foreign key to M_DistribuicaoModulo, resolved by the DistribuicaoModulo
            ' navigation property.
            colvarFkDistribuicaoModulo.ColumnName = "FK_DistribuicaoModulo"
            colvarFkDistribuicaoModulo.DataType = DbType.Int32
            colvarFkDistribuicaoModulo.MaxLength = 0
            colvarFkDistribuicaoModulo.AutoIncrement = False
            colvarFkDistribuicaoModulo.IsNullable = True
            colvarFkDistribuicaoModulo.IsPrimaryKey = False
            colvarFkDistribuicaoModulo.IsForeignKey = True
            colvarFkDistribuicaoModulo.IsReadOnly = False
            colvarFkDistribuicaoModulo.ForeignKeyTableName = "M_DistribuicaoModulo"
            schemaTable.Columns.Add(colvarFkDistribuicaoModulo)

            Dim colvarNota As New TableSchema.TableColumn(schemaTable)
            ' Nullable Double. A NULL here reads back as 0 through the Nota property, so
            ' NotaHasValue is the only way to tell a missing grade from a grade of zero.
            colvarNota.ColumnName = "Nota"
            colvarNota.DataType = DbType.Double
            colvarNota.MaxLength = 0
            colvarNota.AutoIncrement = False
            colvarNota.IsNullable = True
            colvarNota.IsPrimaryKey = False
            colvarNota.IsForeignKey = False
            colvarNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarNota)

            Dim colvarDataNota As New TableSchema.TableColumn(schemaTable)
            ' Nullable date stored separately from Nota. Writing a grade does not stamp this
            ' column.
            colvarDataNota.ColumnName = "DataNota"
            colvarDataNota.DataType = DbType.DateTime
            colvarDataNota.MaxLength = 0
            colvarDataNota.AutoIncrement = False
            colvarDataNota.IsNullable = True
            colvarDataNota.IsPrimaryKey = False
            colvarDataNota.IsForeignKey = False
            colvarDataNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataNota)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            ' CreatedOn carries the database default expression (getdate()). It is one of only two
            ' columns with a DefaultSetting, and ModifiedOn is the other.
            colvarCreatedOn.DefaultSetting = "(getdate())"
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            ' AnsiString marks a non-Unicode text column, and 50 is the recorded maximum for
            ' CreatedBy. ModifiedBy has the same limit.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            colvarModifiedOn.DefaultSetting = "(getdate())"
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            Dim colvarProvaRecuperacao As New TableSchema.TableColumn(schemaTable)
            colvarProvaRecuperacao.ColumnName = "ProvaRecuperacao"
            ' Nullable Boolean. The ProvaRecuperacao property reads NULL as False.
            colvarProvaRecuperacao.DataType = DbType.Boolean
            colvarProvaRecuperacao.MaxLength = 0
            colvarProvaRecuperacao.AutoIncrement = False
            colvarProvaRecuperacao.IsNullable = True
            colvarProvaRecuperacao.IsPrimaryKey = False
            colvarProvaRecuperacao.IsForeignKey = False
            colvarProvaRecuperacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarProvaRecuperacao)

            Dim colvarNotaPorEquivalencia As New TableSchema.TableColumn(schemaTable)
            colvarNotaPorEquivalencia.ColumnName = "NotaPorEquivalencia"
            colvarNotaPorEquivalencia.DataType = DbType.Boolean
            colvarNotaPorEquivalencia.MaxLength = 0
            colvarNotaPorEquivalencia.AutoIncrement = False
            colvarNotaPorEquivalencia.IsNullable = True
            colvarNotaPorEquivalencia.IsPrimaryKey = False
            colvarNotaPorEquivalencia.IsForeignKey = False
            colvarNotaPorEquivalencia.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotaPorEquivalencia)

            Dim colvarFkSituacaoModulo As New TableSchema.TableColumn(schemaTable)
            ' Although named like the foreign keys above, this column is declared with
            ' IsForeignKey False and no ForeignKeyTableName. The schema therefore records no
            ' related table for it, and the class offers no navigation property for it.
            colvarFkSituacaoModulo.ColumnName = "FK_SituacaoModulo"
            colvarFkSituacaoModulo.DataType = DbType.Int32
            colvarFkSituacaoModulo.MaxLength = 0
            colvarFkSituacaoModulo.AutoIncrement = False
            colvarFkSituacaoModulo.IsNullable = True
            colvarFkSituacaoModulo.IsPrimaryKey = False
            colvarFkSituacaoModulo.IsForeignKey = False
            colvarFkSituacaoModulo.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkSituacaoModulo)

            Dim colvarDataSituacaoModulo As New TableSchema.TableColumn(schemaTable)
            colvarDataSituacaoModulo.ColumnName = "DataSituacaoModulo"
            colvarDataSituacaoModulo.DataType = DbType.DateTime
            colvarDataSituacaoModulo.MaxLength = 0
            colvarDataSituacaoModulo.AutoIncrement = False
            colvarDataSituacaoModulo.IsNullable = True
            colvarDataSituacaoModulo.IsPrimaryKey = False
            colvarDataSituacaoModulo.IsForeignKey = False
            colvarDataSituacaoModulo.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataSituacaoModulo)

            Dim colvarNotaCriterios As New TableSchema.TableColumn(schemaTable)
            ' NotaCriterios, NotaProvisoria and PropostaDeNota are further nullable Double columns
            ' kept beside Nota. Each has its own property and HasValue pair.
            colvarNotaCriterios.ColumnName = "NotaCriterios"
            colvarNotaCriterios.DataType = DbType.Double
            colvarNotaCriterios.MaxLength = 0
            colvarNotaCriterios.AutoIncrement = False
            colvarNotaCriterios.IsNullable = True
            colvarNotaCriterios.IsPrimaryKey = False
            colvarNotaCriterios.IsForeignKey = False
            colvarNotaCriterios.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotaCriterios)

            Dim colvarNotaProvisoria As New TableSchema.TableColumn(schemaTable)
            colvarNotaProvisoria.ColumnName = "NotaProvisoria"
            colvarNotaProvisoria.DataType = DbType.Double
            colvarNotaProvisoria.MaxLength = 0
            colvarNotaProvisoria.AutoIncrement = False
            colvarNotaProvisoria.IsNullable = True
            colvarNotaProvisoria.IsPrimaryKey = False
            colvarNotaProvisoria.IsForeignKey = False
            colvarNotaProvisoria.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotaProvisoria)

            Dim colvarDataNotaProvisoria As New TableSchema.TableColumn(schemaTable)
            colvarDataNotaProvisoria.ColumnName = "DataNotaProvisoria"
            colvarDataNotaProvisoria.DataType = DbType.DateTime
            colvarDataNotaProvisoria.MaxLength = 0
            colvarDataNotaProvisoria.AutoIncrement = False
            colvarDataNotaProvisoria.IsNullable = True
            colvarDataNotaProvisoria.IsPrimaryKey = False
            colvarDataNotaProvisoria.IsForeignKey = False
            colvarDataNotaProvisoria.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataNotaProvisoria)

            Dim colvarAutorizouNota As New TableSchema.TableColumn(schemaTable)
            ' AutorizouNota, DataAutorizouNota and UtilizadorAutorizouNota are three independent
            ' nullable columns. Nothing in this class keeps them consistent with each other.
            colvarAutorizouNota.ColumnName = "AutorizouNota"
            colvarAutorizouNota.DataType = DbType.Boolean
            colvarAutorizouNota.MaxLength = 0
            colvarAutorizouNota.AutoIncrement = False
            colvarAutorizouNota.IsNullable = True
            colvarAutorizouNota.IsPrimaryKey = False
            colvarAutorizouNota.IsForeignKey = False
            colvarAutorizouNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarAutorizouNota)

            Dim colvarDataAutorizouNota As New TableSchema.TableColumn(schemaTable)
            colvarDataAutorizouNota.ColumnName = "DataAutorizouNota"
            colvarDataAutorizouNota.DataType = DbType.DateTime
            colvarDataAutorizouNota.MaxLength = 0
            colvarDataAutorizouNota.AutoIncrement = False
            colvarDataAutorizouNota.IsNullable = True
            colvarDataAutorizouNota.IsPrimaryKey = False
            colvarDataAutorizouNota.IsForeignKey = False
            colvarDataAutorizouNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataAutorizouNota)

            Dim colvarUtilizadorAutorizouNota As New TableSchema.TableColumn(schemaTable)
            colvarUtilizadorAutorizouNota.ColumnName = "UtilizadorAutorizouNota"
            colvarUtilizadorAutorizouNota.DataType = DbType.AnsiString
            ' The user name column for the authorisation allows up to 100 characters, twice the
            ' CreatedBy limit.
            colvarUtilizadorAutorizouNota.MaxLength = 100
            colvarUtilizadorAutorizouNota.AutoIncrement = False
            colvarUtilizadorAutorizouNota.IsNullable = True
            colvarUtilizadorAutorizouNota.IsPrimaryKey = False
            colvarUtilizadorAutorizouNota.IsForeignKey = False
            colvarUtilizadorAutorizouNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarUtilizadorAutorizouNota)

            Dim colvarTemCargaHorariaFCTIndividual As New TableSchema.TableColumn(schemaTable)
            colvarTemCargaHorariaFCTIndividual.ColumnName = "TemCargaHorariaFCTIndividual"
            colvarTemCargaHorariaFCTIndividual.DataType = DbType.Boolean
            colvarTemCargaHorariaFCTIndividual.MaxLength = 0
            colvarTemCargaHorariaFCTIndividual.AutoIncrement = False
            colvarTemCargaHorariaFCTIndividual.IsNullable = True
            colvarTemCargaHorariaFCTIndividual.IsPrimaryKey = False
            colvarTemCargaHorariaFCTIndividual.IsForeignKey = False
            colvarTemCargaHorariaFCTIndividual.IsReadOnly = False
            schemaTable.Columns.Add(colvarTemCargaHorariaFCTIndividual)

            Dim colvarValorCargaHorariaFCTIndividual As New TableSchema.TableColumn(schemaTable)
            colvarValorCargaHorariaFCTIndividual.ColumnName = "ValorCargaHorariaFCTIndividual"
            colvarValorCargaHorariaFCTIndividual.DataType = DbType.Double
            colvarValorCargaHorariaFCTIndividual.MaxLength = 0
            colvarValorCargaHorariaFCTIndividual.AutoIncrement = False
            colvarValorCargaHorariaFCTIndividual.IsNullable = True
            colvarValorCargaHorariaFCTIndividual.IsPrimaryKey = False
            colvarValorCargaHorariaFCTIndividual.IsForeignKey = False
            colvarValorCargaHorariaFCTIndividual.IsReadOnly = False
            schemaTable.Columns.Add(colvarValorCargaHorariaFCTIndividual)

            Dim colvarPropostaDeNota As New TableSchema.TableColumn(schemaTable)
            colvarPropostaDeNota.ColumnName = "PropostaDeNota"
            colvarPropostaDeNota.DataType = DbType.Double
            colvarPropostaDeNota.MaxLength = 0
            colvarPropostaDeNota.AutoIncrement = False
            colvarPropostaDeNota.IsNullable = True
            colvarPropostaDeNota.IsPrimaryKey = False
            colvarPropostaDeNota.IsForeignKey = False
            colvarPropostaDeNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarPropostaDeNota)

            Dim colvarDataPropostaDeNota As New TableSchema.TableColumn(schemaTable)
            colvarDataPropostaDeNota.ColumnName = "DataPropostaDeNota"
            colvarDataPropostaDeNota.DataType = DbType.DateTime
            colvarDataPropostaDeNota.MaxLength = 0
            colvarDataPropostaDeNota.AutoIncrement = False
            colvarDataPropostaDeNota.IsNullable = True
            colvarDataPropostaDeNota.IsPrimaryKey = False
            colvarDataPropostaDeNota.IsForeignKey = False
            colvarDataPropostaDeNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataPropostaDeNota)

            Dim colvarNotaImportadaPorProposta As New TableSchema.TableColumn(schemaTable)
            colvarNotaImportadaPorProposta.ColumnName = "NotaImportadaPorProposta"
            colvarNotaImportadaPorProposta.DataType = DbType.Boolean
            colvarNotaImportadaPorProposta.MaxLength = 0
            colvarNotaImportadaPorProposta.AutoIncrement = False
            colvarNotaImportadaPorProposta.IsNullable = True
            colvarNotaImportadaPorProposta.IsPrimaryKey = False
            colvarNotaImportadaPorProposta.IsForeignKey = False
            colvarNotaImportadaPorProposta.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotaImportadaPorProposta)

            Dim colvarDataImportouPropostaDeNota As New TableSchema.TableColumn(schemaTable)
            colvarDataImportouPropostaDeNota.ColumnName = "DataImportouPropostaDeNota"
            colvarDataImportouPropostaDeNota.DataType = DbType.DateTime
            colvarDataImportouPropostaDeNota.MaxLength = 0
            colvarDataImportouPropostaDeNota.AutoIncrement = False
            colvarDataImportouPropostaDeNota.IsNullable = True
            colvarDataImportouPropostaDeNota.IsPrimaryKey = False
            colvarDataImportouPropostaDeNota.IsForeignKey = False
            colvarDataImportouPropostaDeNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataImportouPropostaDeNota)

            Dim colvarUtilizadorImportouProposta As New TableSchema.TableColumn(schemaTable)
            colvarUtilizadorImportouProposta.ColumnName = "UtilizadorImportouProposta"
            colvarUtilizadorImportouProposta.DataType = DbType.AnsiString
            ' UtilizadorImportouProposta allows up to 255 characters, the widest of the user name
            ' columns.
            colvarUtilizadorImportouProposta.MaxLength = 255
            colvarUtilizadorImportouProposta.AutoIncrement = False
            colvarUtilizadorImportouProposta.IsNullable = True
            colvarUtilizadorImportouProposta.IsPrimaryKey = False
            colvarUtilizadorImportouProposta.IsForeignKey = False
            colvarUtilizadorImportouProposta.IsReadOnly = False
            schemaTable.Columns.Add(colvarUtilizadorImportouProposta)

            Dim colvarFkImportacaoProposta As New TableSchema.TableColumn(schemaTable)
            ' Like FK_SituacaoModulo, this column is declared with IsForeignKey False and no
            ' related table.
            colvarFkImportacaoProposta.ColumnName = "FK_ImportacaoProposta"
            colvarFkImportacaoProposta.DataType = DbType.Int32
            colvarFkImportacaoProposta.MaxLength = 0
            colvarFkImportacaoProposta.AutoIncrement = False
            colvarFkImportacaoProposta.IsNullable = True
            colvarFkImportacaoProposta.IsPrimaryKey = False
            colvarFkImportacaoProposta.IsForeignKey = False
            colvarFkImportacaoProposta.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkImportacaoProposta)

            Dim colvarNotaObs As New TableSchema.TableColumn(schemaTable)
            colvarNotaObs.ColumnName = "NotaObs"
            colvarNotaObs.DataType = DbType.AnsiString
            ' NotaObs is the longest text column in the table, with a 1000-character limit.
            colvarNotaObs.MaxLength = 1000
            colvarNotaObs.AutoIncrement = False
            colvarNotaObs.IsNullable = True
            colvarNotaObs.IsPrimaryKey = False
            colvarNotaObs.IsForeignKey = False
            colvarNotaObs.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotaObs)

            ' BaseSchema is assigned only after all 28 columns have been added, so code reading it
            ' through Schema gets the full column list. The AddSchema call that follows makes the
            ' table available to provider queries by its name.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_LinhaMatriculaModulo", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns a SubSonic Query bound to this table. Going through Schema builds the schema first
    ''' if nothing else has done so.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"
    <XmlAttribute("Pk_LinhaMatriculaModulo")> _
    Public Property Pk_LinhaMatriculaModulo() As Integer
        Get
            ' Read with a non-nullable Integer, matching the non-nullable key column. A new record
            ' that has not been saved yet has no database-assigned key here.
            Return GetColumnValue(Of Integer)(Columns.Pk_LinhaMatriculaModulo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_LinhaMatriculaModulo, value)
        End Set
    End Property

    <XmlAttribute("Fk_LinhaMatricula")> _
    Public Property Fk_LinhaMatricula() As Integer
        Get
            ' NULL is folded to 0. For example, a row with FK_LinhaMatricula NULL returns 0 while
            ' Fk_LinhaMatriculaHasValue returns False, and a row actually holding 0 returns 0 with
            ' HasValue True.
            Dim nullableValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter always stores a concrete Integer, so assigning this property can never
            ' produce NULL. Clearing the column requires Fk_LinhaMatriculaHasValue = False.
            SetColumnValue(Columns.Fk_LinhaMatricula, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_LinhaMatriculaHasValue() As Boolean
        Get
            ' True exactly when the column holds a non-NULL value, whatever that value is.
            Return GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first so that setting True can leave an existing key
            ' alone. In the ElseIf below, value is already known to be True, so only the NULL test
            ' decides. Setting False writes Nothing, and setting True on a column holding 42 keeps
            ' 42, while on a NULL column it writes 0.
            Dim il = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.Fk_LinhaMatricula, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_DistribuicaoModulo")> _
    Public Property Fk_DistribuicaoModulo() As Integer
        Get
            ' Same folding as Fk_LinhaMatricula: NULL comes back as 0. The DistribuicaoModulo
            ' getter passes whatever this returns, including that 0, to FetchByID.
            Dim nullableValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_DistribuicaoModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistribuicaoModuloHasValue() As Boolean
        Get
            ' Lets callers check whether a module link is set before calling the
            ' DistribuicaoModulo property.
            Return GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.Fk_DistribuicaoModulo, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.Fk_DistribuicaoModulo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Nota")> _
    Public Property Nota() As Double
        Get
            ' A NULL grade and a grade of 0 both return 0 here. Code that averages or compares
            ' grades should check NotaHasValue first.
            Dim nullableValue As Double? = GetColumnValue(Of Double?)(Columns.Nota)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            ' Any Double is stored as given; no range is enforced.
            SetColumnValue(Columns.Nota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Double?)(Columns.Nota).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting NotaHasValue to True on a NULL grade writes 0, which afterwards reads
            ' exactly like a real zero grade.
            Dim il = GetColumnValue(Of Double?)(Columns.Nota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.Nota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.Nota, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataNota")> _
    Public Property DataNota() As DateTime
        Get
            ' A NULL date is replaced by 1 January 1900. As a result, a stored 1900-01-01 and a
            ' missing date both return that value, and only DataNotaHasValue can tell them apart.
            Dim result As DateTime
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNota)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a NULL date writes 1900-01-01, the same substitute the getter
            ' returns for NULL. The visible value of DataNota therefore does not change, but the
            ' column stops being NULL.
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataNota, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' Shares the 1900-01-01 substitute with the other date properties, so a row saved with
            ' CreatedOn NULL does not show a missing creation date here.
            Dim result As DateTime
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            ' Insert and Update both assign CreatedOn from their parameters, so the value saved
            ' through them is whatever the caller passes.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' String properties have no HasValue companion because a String can itself be Nothing. A NULL
    ''' column comes through as Nothing rather than a substitute.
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
            Dim result As DateTime
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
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
            ' Same rule as the other date HasValue setters: clearing writes Nothing, and enabling
            ' writes 1900-01-01 only if the column is NULL.
            Dim il = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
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

    <XmlAttribute("ProvaRecuperacao")> _
    Public Property ProvaRecuperacao() As Boolean
        Get
            ' A NULL flag reads as False, so an unset ProvaRecuperacao is indistinguishable from
            ' an explicit False without ProvaRecuperacaoHasValue.
            Dim nullableValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ProvaRecuperacao)
            If Not nullableValue.HasValue Then
                Return False
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.ProvaRecuperacao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ProvaRecuperacaoHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.ProvaRecuperacao).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Enabling a NULL Boolean column writes False, so the property's visible value stays
            ' False while HasValue turns True.
            Dim il = GetColumnValue(Of Boolean?)(Columns.ProvaRecuperacao)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.ProvaRecuperacao, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to False
                SetColumnValue(Columns.ProvaRecuperacao, False)
            End If
        End Set
    End Property

    <XmlAttribute("NotaPorEquivalencia")> _
    Public Property NotaPorEquivalencia() As Boolean
        Get
            ' Same NULL-to-False rule as ProvaRecuperacao, applied to NotaPorEquivalencia.
            Dim nullableValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.NotaPorEquivalencia)
            If Not nullableValue.HasValue Then
                Return False
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.NotaPorEquivalencia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NotaPorEquivalenciaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.NotaPorEquivalencia).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Boolean?)(Columns.NotaPorEquivalencia)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.NotaPorEquivalencia, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to False
                SetColumnValue(Columns.NotaPorEquivalencia, False)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_SituacaoModulo")> _
    Public Property Fk_SituacaoModulo() As Integer
        Get
            ' NULL reads as 0. Because the schema records no related table for this column, no
            ' lookup follows from the value.
            Dim nullableValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_SituacaoModulo)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_SituacaoModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_SituacaoModuloHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_SituacaoModulo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Integer?)(Columns.Fk_SituacaoModulo)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.Fk_SituacaoModulo, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.Fk_SituacaoModulo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataSituacaoModulo")> _
    Public Property DataSituacaoModulo() As DateTime
        Get
            Dim result As DateTime
            ' The situation date is independent of Fk_SituacaoModulo. Changing the situation does
            ' not update this date, so callers set both.
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSituacaoModulo)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataSituacaoModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataSituacaoModuloHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataSituacaoModulo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataSituacaoModulo)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataSituacaoModulo, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataSituacaoModulo, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("NotaCriterios")> _
    Public Property NotaCriterios() As Double
        Get
            ' NotaCriterios folds NULL to 0 exactly as Nota does. The two are separate columns,
            ' and neither property reads or writes the other.
            Dim nullableValue As Double? = GetColumnValue(Of Double?)(Columns.NotaCriterios)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.NotaCriterios, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NotaCriteriosHasValue() As Boolean
        Get
            Return GetColumnValue(Of Double?)(Columns.NotaCriterios).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Double?)(Columns.NotaCriterios)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.NotaCriterios, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.NotaCriterios, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NotaProvisoria")> _
    Public Property NotaProvisoria() As Double
        Get
            ' Writing NotaProvisoria touches only its own column. DataNotaProvisoria is not
            ' stamped, and Nota is not changed.
            Dim nullableValue As Double? = GetColumnValue(Of Double?)(Columns.NotaProvisoria)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.NotaProvisoria, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NotaProvisoriaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Double?)(Columns.NotaProvisoria).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Double?)(Columns.NotaProvisoria)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.NotaProvisoria, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.NotaProvisoria, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataNotaProvisoria")> _
    Public Property DataNotaProvisoria() As DateTime
        Get
            ' Missing provisional-grade dates read as 1900-01-01. A caller must consult
            ' DataNotaProvisoriaHasValue before using this date in comparisons.
            Dim result As DateTime
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNotaProvisoria)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataNotaProvisoria, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataNotaProvisoriaHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataNotaProvisoria).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataNotaProvisoria)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataNotaProvisoria, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataNotaProvisoria, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("AutorizouNota")> _
    Public Property AutorizouNota() As Boolean
        Get
            ' Reads NULL as False, so an authorisation flag never written reads the same as an
            ' explicit refusal.
            Dim nullableValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizouNota)
            If Not nullableValue.HasValue Then
                Return False
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Only this flag is written. DataAutorizouNota and UtilizadorAutorizouNota must be set
            ' by the caller if they should match.
            SetColumnValue(Columns.AutorizouNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property AutorizouNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.AutorizouNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Boolean?)(Columns.AutorizouNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.AutorizouNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to False
                SetColumnValue(Columns.AutorizouNota, False)
            End If
        End Set
    End Property

    <XmlAttribute("DataAutorizouNota")> _
    Public Property DataAutorizouNota() As DateTime
        Get
            Dim result As DateTime
            ' A missing authorisation date returns 1900-01-01, like the other dates in this class.
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataAutorizouNota)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataAutorizouNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataAutorizouNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataAutorizouNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataAutorizouNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataAutorizouNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataAutorizouNota, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("UtilizadorAutorizouNota")> _
    Public Property UtilizadorAutorizouNota() As String
        Get
            ' Returns the stored text or Nothing. Values longer than 100 characters exceed the
            ' length recorded in the schema.
            Return GetColumnValue(Of String)(Columns.UtilizadorAutorizouNota)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.UtilizadorAutorizouNota, value)
        End Set
    End Property

    <XmlAttribute("TemCargaHorariaFCTIndividual")> _
    Public Property TemCargaHorariaFCTIndividual() As Boolean
        Get
            ' The flag and ValorCargaHorariaFCTIndividual are separate columns. Setting the flag
            ' False neither clears nor ignores the value column.
            Dim nullableValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TemCargaHorariaFCTIndividual)
            If Not nullableValue.HasValue Then
                Return False
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.TemCargaHorariaFCTIndividual, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property TemCargaHorariaFCTIndividualHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.TemCargaHorariaFCTIndividual).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Boolean?)(Columns.TemCargaHorariaFCTIndividual)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.TemCargaHorariaFCTIndividual, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to False
                SetColumnValue(Columns.TemCargaHorariaFCTIndividual, False)
            End If
        End Set
    End Property

    <XmlAttribute("ValorCargaHorariaFCTIndividual")> _
    Public Property ValorCargaHorariaFCTIndividual() As Double
        Get
            ' Returns 0 for NULL regardless of TemCargaHorariaFCTIndividual, so a 0 here does not
            ' by itself mean the flag is off.
            Dim nullableValue As Double? = GetColumnValue(Of Double?)(Columns.ValorCargaHorariaFCTIndividual)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.ValorCargaHorariaFCTIndividual, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ValorCargaHorariaFCTIndividualHasValue() As Boolean
        Get
            Return GetColumnValue(Of Double?)(Columns.ValorCargaHorariaFCTIndividual).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Double?)(Columns.ValorCargaHorariaFCTIndividual)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.ValorCargaHorariaFCTIndividual, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.ValorCargaHorariaFCTIndividual, 0)
            End If
        End Set
    End Property

    <XmlAttribute("PropostaDeNota")> _
    Public Property PropostaDeNota() As Double
        Get
            ' A NULL proposed grade reads as 0, the same as a proposal of zero.
            Dim nullableValue As Double? = GetColumnValue(Of Double?)(Columns.PropostaDeNota)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            ' Writing a proposal does not set DataPropostaDeNota, NotaImportadaPorProposta or any
            ' import field. Each is stored only through its own property.
            SetColumnValue(Columns.PropostaDeNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property PropostaDeNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Double?)(Columns.PropostaDeNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Double?)(Columns.PropostaDeNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.PropostaDeNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.PropostaDeNota, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataPropostaDeNota")> _
    Public Property DataPropostaDeNota() As DateTime
        Get
            Dim result As DateTime
            ' Missing proposal dates surface as 1900-01-01.
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataPropostaDeNota)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataPropostaDeNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataPropostaDeNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataPropostaDeNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataPropostaDeNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataPropostaDeNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataPropostaDeNota, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("NotaImportadaPorProposta")> _
    Public Property NotaImportadaPorProposta() As Boolean
        Get
            ' NULL reads as False.
            Dim nullableValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.NotaImportadaPorProposta)
            If Not nullableValue.HasValue Then
                Return False
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            ' This flag is not linked to Nota or PropostaDeNota. Setting it True copies no value
            ' between them.
            SetColumnValue(Columns.NotaImportadaPorProposta, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NotaImportadaPorPropostaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.NotaImportadaPorProposta).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of Boolean?)(Columns.NotaImportadaPorProposta)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.NotaImportadaPorProposta, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to False
                SetColumnValue(Columns.NotaImportadaPorProposta, False)
            End If
        End Set
    End Property

    <XmlAttribute("DataImportouPropostaDeNota")> _
    Public Property DataImportouPropostaDeNota() As DateTime
        Get
            Dim result As DateTime
            ' The import date follows the same NULL-to-1900-01-01 rule as every other date
            ' property here.
            Dim nullableValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataImportouPropostaDeNota)
            If Not nullableValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = nullableValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataImportouPropostaDeNota, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataImportouPropostaDeNotaHasValue() As Boolean
        Get
            Return GetColumnValue(Of DateTime?)(Columns.DataImportouPropostaDeNota).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim il = GetColumnValue(Of DateTime?)(Columns.DataImportouPropostaDeNota)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.DataImportouPropostaDeNota, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 1900-01-01
                SetColumnValue(Columns.DataImportouPropostaDeNota, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("UtilizadorImportouProposta")> _
    Public Property UtilizadorImportouProposta() As String
        Get
            ' Up to 255 characters by the schema. NULL comes through as Nothing.
            Return GetColumnValue(Of String)(Columns.UtilizadorImportouProposta)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.UtilizadorImportouProposta, value)
        End Set
    End Property

    <XmlAttribute("Fk_ImportacaoProposta")> _
    Public Property Fk_ImportacaoProposta() As Integer
        Get
            ' NULL reads as 0. The column is declared without a related table, so this class
            ' offers no navigation for it.
            Dim nullableValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ImportacaoProposta)
            If Not nullableValue.HasValue Then
                Return 0
            Else
                Return nullableValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ImportacaoProposta, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ImportacaoPropostaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.Fk_ImportacaoProposta).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Clearing through HasValue is the only path in this class that puts NULL back into
            ' FK_ImportacaoProposta, since the Integer setter always writes a number.
            Dim il = GetColumnValue(Of Integer?)(Columns.Fk_ImportacaoProposta)
            If Not value Then
                ' remove value setting column value to null
                SetColumnValue(Columns.Fk_ImportacaoProposta, Nothing)
            ElseIf value And Not il.HasValue Then
                ' Add value to nullable column setting column value to 0
                SetColumnValue(Columns.Fk_ImportacaoProposta, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NotaObs")> _
    Public Property NotaObs() As String
        Get
            ' Free text up to the 1000-character limit recorded in the schema.
            Return GetColumnValue(Of String)(Columns.NotaObs)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NotaObs, value)
        End Set
    End Property

    ''' <summary>
    ''' Calls FetchByID on every get, using Fk_DistribuicaoModulo. When the column is NULL, that
    ''' property yields 0, and 0 is the key passed. The setter copies only the related record's key
    ''' into the column, under the literal name that equals Columns.Fk_DistribuicaoModulo. It reads
    ''' value.Pk_DistribuicaoModulo directly, so assigning Nothing raises a NullReferenceException.
    ''' </summary>
    Public Property DistribuicaoModulo() As DistribuicaoModulo
        Get
            Return ReadOnlyRecord(Of DistribuicaoModulo).FetchByID(Me.Fk_DistribuicaoModulo)
        End Get
        Set(ByVal value As DistribuicaoModulo)
            SetColumnValue("FK_DistribuicaoModulo", value.Pk_DistribuicaoModulo)
        End Set
    End Property

    ''' <summary>
    ''' Works like DistribuicaoModulo, but through Fk_LinhaMatricula and the related record's
    ''' Pk_LinhaMatricula. A NULL link also turns into a lookup with key 0.
    ''' </summary>
    Public Property LinhaMatricula() As LinhaMatricula
        Get
            Return ReadOnlyRecord(Of LinhaMatricula).FetchByID(Me.Fk_LinhaMatricula)
        End Get
        Set(ByVal value As LinhaMatricula)
            SetColumnValue("FK_LinhaMatricula", value.Pk_LinhaMatricula)
        End Set
    End Property

#End Region

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_LinhaMatriculaModuloColumn() As TableSchema.TableColumn
        Get
            ' Index 0 because the primary key is the first column added in GetTableSchema. Every
            ' accessor in this region depends on that Add order, so adding or moving a column
            ' there shifts these indexes and must be mirrored here.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistribuicaoModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property NotaColumn() As TableSchema.TableColumn
        Get
            ' Index 3 because PK_LinhaMatriculaModulo, FK_LinhaMatricula and FK_DistribuicaoModulo
            ' are added before Nota, taking positions 0 to 2.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property DataNotaColumn() As TableSchema.TableColumn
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
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property ProvaRecuperacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property NotaPorEquivalenciaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SituacaoModuloColumn() As TableSchema.TableColumn
        Get
            ' Index 11: after the primary key, the two foreign keys, Nota, DataNota, the four
            ' audit columns and the two Boolean flags, which fill positions 0 to 10.
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property DataSituacaoModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property NotaCriteriosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property NotaProvisoriaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property DataNotaProvisoriaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property AutorizouNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property DataAutorizouNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property UtilizadorAutorizouNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property TemCargaHorariaFCTIndividualColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

    Public Shared ReadOnly Property ValorCargaHorariaFCTIndividualColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property PropostaDeNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(21)
        End Get
    End Property

    Public Shared ReadOnly Property DataPropostaDeNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(22)
        End Get
    End Property

    Public Shared ReadOnly Property NotaImportadaPorPropostaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(23)
        End Get
    End Property

    Public Shared ReadOnly Property DataImportouPropostaDeNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(24)
        End Get
    End Property

    Public Shared ReadOnly Property UtilizadorImportouPropostaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(25)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ImportacaoPropostaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(26)
        End Get
    End Property

    Public Shared ReadOnly Property NotaObsColumn() As TableSchema.TableColumn
        Get
            ' Index 27, the last of the 28 columns added, so any column added after NotaObs would
            ' take index 28.
            Return Schema.Columns(27)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings that every typed property uses as keys
    ''' into the record. The database spelling uses capital PK_ and FK_ where the properties use Pk_
    ''' and Fk_, so "FK_LinhaMatricula" is the value behind Columns.Fk_LinhaMatricula.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and every other
        ''' member here is Shared. This field meets that rule.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_LinhaMatriculaModulo As String = "PK_LinhaMatriculaModulo"
        Public Shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
        Public Shared Fk_DistribuicaoModulo As String = "FK_DistribuicaoModulo"
        Public Shared Nota As String = "Nota"
        Public Shared DataNota As String = "DataNota"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared ProvaRecuperacao As String = "ProvaRecuperacao"
        Public Shared NotaPorEquivalencia As String = "NotaPorEquivalencia"
        Public Shared Fk_SituacaoModulo As String = "FK_SituacaoModulo"
        Public Shared DataSituacaoModulo As String = "DataSituacaoModulo"
        Public Shared NotaCriterios As String = "NotaCriterios"
        Public Shared NotaProvisoria As String = "NotaProvisoria"
        Public Shared DataNotaProvisoria As String = "DataNotaProvisoria"
        Public Shared AutorizouNota As String = "AutorizouNota"
        Public Shared DataAutorizouNota As String = "DataAutorizouNota"
        Public Shared UtilizadorAutorizouNota As String = "UtilizadorAutorizouNota"
        Public Shared TemCargaHorariaFCTIndividual As String = "TemCargaHorariaFCTIndividual"
        Public Shared ValorCargaHorariaFCTIndividual As String = "ValorCargaHorariaFCTIndividual"
        Public Shared PropostaDeNota As String = "PropostaDeNota"
        Public Shared DataPropostaDeNota As String = "DataPropostaDeNota"
        Public Shared NotaImportadaPorProposta As String = "NotaImportadaPorProposta"
        Public Shared DataImportouPropostaDeNota As String = "DataImportouPropostaDeNota"
        Public Shared UtilizadorImportouProposta As String = "UtilizadorImportouProposta"
        Public Shared Fk_ImportacaoProposta As String = "FK_ImportacaoProposta"
        Public Shared NotaObs As String = "NotaObs"
    End Structure

#End Region

#Region "Shared Insert"
    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Overloads Shared Sub Insert(ByVal varFk_LinhaMatricula As Integer, ByVal varFk_DistribuicaoModulo As Integer, ByVal varNota As Double, ByVal varDataNota As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varProvaRecuperacao As Boolean, ByVal varNotaPorEquivalencia As Boolean, ByVal varFk_SituacaoModulo As Integer, ByVal varDataSituacaoModulo As DateTime, ByVal varNotaCriterios As Double, ByVal varNotaProvisoria As Double, ByVal varDataNotaProvisoria As DateTime, ByVal varAutorizouNota As Boolean, ByVal varDataAutorizouNota As DateTime, ByVal varUtilizadorAutorizouNota As String, ByVal varTemCargaHorariaFCTIndividual As Boolean, ByVal varValorCargaHorariaFCTIndividual As Double, ByVal varPropostaDeNota As Double, ByVal varDataPropostaDeNota As DateTime, ByVal varNotaImportadaPorProposta As Boolean, ByVal varDataImportouPropostaDeNota As DateTime, ByVal varUtilizadorImportouProposta As String, ByVal varFk_ImportacaoProposta As Integer, ByVal varNotaObs As String)
        ' Starting from New() means SetDefaults and MarkNew have run, so the Save below inserts.
        ' The primary key is not assigned because the column is auto-increment. Every typed setter
        ' writes a concrete value, so through this method the numeric, Boolean and date columns
        ' are never stored as NULL. A caller passing 0, False or 1900-01-01 gets exactly those
        ' values saved.
        Dim item As New LinhaMatriculaModulo()

        item.Fk_LinhaMatricula = varFk_LinhaMatricula

        item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo

        item.Nota = varNota

        item.DataNota = varDataNota

        ' The creation and modification stamps come from the caller rather than from the clock.
        ' Passing DateTime.MinValue or another chosen date stores that value.
        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.ProvaRecuperacao = varProvaRecuperacao

        item.NotaPorEquivalencia = varNotaPorEquivalencia

        item.Fk_SituacaoModulo = varFk_SituacaoModulo

        item.DataSituacaoModulo = varDataSituacaoModulo

        item.NotaCriterios = varNotaCriterios

        item.NotaProvisoria = varNotaProvisoria

        item.DataNotaProvisoria = varDataNotaProvisoria

        item.AutorizouNota = varAutorizouNota

        item.DataAutorizouNota = varDataAutorizouNota

        item.UtilizadorAutorizouNota = varUtilizadorAutorizouNota

        item.TemCargaHorariaFCTIndividual = varTemCargaHorariaFCTIndividual

        item.ValorCargaHorariaFCTIndividual = varValorCargaHorariaFCTIndividual

        item.PropostaDeNota = varPropostaDeNota

        item.DataPropostaDeNota = varDataPropostaDeNota

        item.NotaImportadaPorProposta = varNotaImportadaPorProposta

        item.DataImportouPropostaDeNota = varDataImportouPropostaDeNota

        item.UtilizadorImportouProposta = varUtilizadorImportouProposta

        item.Fk_ImportacaoProposta = varFk_ImportacaoProposta

        item.NotaObs = varNotaObs

        ' Uses the web request's user whenever an HttpContext exists, such as during a page
        ' request. Outside one, for example on a background thread, it falls back to the thread's
        ' principal. The resulting name is what Save receives as the user making the change.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


    ''' <summary>
    ''' Builds a detached record instead of loading the existing row, so all 27 non-key columns,
    ''' including CreatedOn and CreatedBy, are overwritten with the supplied values. Through this
    ''' method a nullable numeric, Boolean or date column cannot be set back to NULL.
    ''' </summary>
    Public Overloads Shared Sub Update(ByVal varPk_LinhaMatriculaModulo As Integer, ByVal varFk_LinhaMatricula As Integer, ByVal varFk_DistribuicaoModulo As Integer, ByVal varNota As Double, ByVal varDataNota As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varProvaRecuperacao As Boolean, ByVal varNotaPorEquivalencia As Boolean, ByVal varFk_SituacaoModulo As Integer, ByVal varDataSituacaoModulo As DateTime, ByVal varNotaCriterios As Double, ByVal varNotaProvisoria As Double, ByVal varDataNotaProvisoria As DateTime, ByVal varAutorizouNota As Boolean, ByVal varDataAutorizouNota As DateTime, ByVal varUtilizadorAutorizouNota As String, ByVal varTemCargaHorariaFCTIndividual As Boolean, ByVal varValorCargaHorariaFCTIndividual As Double, ByVal varPropostaDeNota As Double, ByVal varDataPropostaDeNota As DateTime, ByVal varNotaImportadaPorProposta As Boolean, ByVal varDataImportouPropostaDeNota As DateTime, ByVal varUtilizadorImportouProposta As String, ByVal varFk_ImportacaoProposta As Integer, ByVal varNotaObs As String)
        Dim item As New LinhaMatriculaModulo()

        ' The key assigned here selects which row the update targets. A key that matches no row
        ' leaves the table unchanged as far as this method's own code is concerned.
        item.Pk_LinhaMatriculaModulo = varPk_LinhaMatriculaModulo

        item.Fk_LinhaMatricula = varFk_LinhaMatricula

        item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo

        item.Nota = varNota

        item.DataNota = varDataNota

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.ProvaRecuperacao = varProvaRecuperacao

        item.NotaPorEquivalencia = varNotaPorEquivalencia

        item.Fk_SituacaoModulo = varFk_SituacaoModulo

        item.DataSituacaoModulo = varDataSituacaoModulo

        item.NotaCriterios = varNotaCriterios

        item.NotaProvisoria = varNotaProvisoria

        item.DataNotaProvisoria = varDataNotaProvisoria

        item.AutorizouNota = varAutorizouNota

        item.DataAutorizouNota = varDataAutorizouNota

        item.UtilizadorAutorizouNota = varUtilizadorAutorizouNota

        item.TemCargaHorariaFCTIndividual = varTemCargaHorariaFCTIndividual

        item.ValorCargaHorariaFCTIndividual = varValorCargaHorariaFCTIndividual

        item.PropostaDeNota = varPropostaDeNota

        item.DataPropostaDeNota = varDataPropostaDeNota

        item.NotaImportadaPorProposta = varNotaImportadaPorProposta

        item.DataImportouPropostaDeNota = varDataImportouPropostaDeNota

        item.UtilizadorImportouProposta = varUtilizadorImportouProposta

        item.Fk_ImportacaoProposta = varFk_ImportacaoProposta

        item.NotaObs = varNotaObs

        ' Clearing IsNew turns the Save below into an update of the row whose key was set above.
        ' The constructor marked the record new, so without this line Save would attempt an
        ' insert.
        item.IsNew = False

        ' The user name is chosen the same way as in Insert: the request user when a web context
        ' exists, otherwise the current thread's principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
End Class
End Namespace
