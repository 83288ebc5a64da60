Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "Table Struct"
''' <summary>
''' Active record for the dbo.D_Escola table, with 39 columns. The Columns names, the positional
''' column accessors and the Insert/Update parameter lists all follow the order in which
''' GetTableSchema adds the columns. A new column has to be added in the same place in each of them.
''' </summary>
<Serializable()> _
Public Class Escola
    Inherits SubSonic.ActiveRecord(Of Escola)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates an unsaved record. The schema is built first so column access works, then
    ''' SetDefaults fills the column defaults, and MarkNew makes the next Save an insert.
    ''' </summary>
    Public Sub New()
        ' After the first construction, both this call and the guard in GetTableSchema cost
        ' little. The schema is a Shared value, built once per application domain and used by
        ' every Escola. Only the first construction builds the 39 column definitions and registers
        ' them with the provider.
        SetSQLProps()
        ' SetDefaults runs before the record is marked, so whatever values it sets become the
        ' starting values of this record. The first Save writes them unless a property assignment
        ' replaces them first.
        InitSetDefaults()
        ' MarkNew comes last, after the defaults are in place. A caller who only sets properties
        ' and then calls Save gets an insert, and PK_Escola is left for the database to fill.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Another way to create a new record. SetDefaults is not called here. With useDatabaseDefaults
    ''' True, ForceDefaults runs instead; with False, neither runs. The record is still marked new
    ''' either way.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' The schema is built here even though no defaults are applied. The typed properties find
        ' columns through the names declared in that shared schema.
        SetSQLProps()
        If useDatabaseDefaults Then
            ' Reached only for True. With False, the record keeps the column values the base class
            ' gives it, with neither SetDefaults nor ForceDefaults applied.
            ForceDefaults()
        End If
        ' Marking the record new happens whatever the flag is, so both branches lead to an insert
        ' on Save. The flag only decides which defaults, if any, are present before that.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Shared by the parameterless and the loading constructors, so each of them applies the same
    ''' defaults before anything else happens.
    ''' </summary>
    Private Sub InitSetDefaults()
        ' A change placed here reaches the parameterless, key and column-value constructors. It
        ' does not reach the Boolean overload, which never calls this method.
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID. Defaults are applied before loading, so any
    ''' column the load fills replaces its default. MarkNew is not called here, so a loaded record
    ''' is saved as an update.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        ' Example: New Escola(12) builds the schema if needed, applies the defaults, then has the
        ' base class read the D_Escola row whose PK_Escola is 12.
        SetSQLProps()
        InitSetDefaults()
        ' keyID is passed on exactly as given. Because the parameter is Object, this constructor
        ' does not check that the value suits the Int32 key column.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching any single column. Pass a name from the Columns structure so it matches a
    ''' column declared in the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        ' Example: New Escola(Escola.Columns.CodigoEscola, 1234) loads by the CodigoEscola column.
        ' Passing the Columns constant rather than a literal keeps the name in step with the
        ' ColumnName set in GetTableSchema.
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called first in every constructor, so the shared schema exists before any column is read or
    ''' written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        ' Protected and Shared, so a derived class or a shared member can start the build without
        ' creating an instance. The method only forwards to GetTableSchema, which holds the guard
        ' that builds the schema once.
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Shared access to the table schema. It builds the schema on first use if no constructor has
    ''' run yet. That is the case for shared callers such as CreateQuery and the column accessors.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' The base type is the generic ActiveRecord(Of Escola), so its shared BaseSchema
            ' belongs to that one closed type. It holds only the D_Escola schema and is not shared
            ' with other record classes.
            If BaseSchema Is Nothing Then
                ' SetSQLProps is called rather than GetTableSchema, so this property and the
                ' constructors go through one entry point to the build.
                SetSQLProps()
            End If
            ' The object returned here is the same one every Escola instance and CreateQuery read.
            ' A caller that changes one of its column objects changes it for all of them.
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list and registers it with the provider. The work happens only while
    ''' IsSchemaInitialized is False; later calls do nothing.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        ' When the flag is already True, the whole block below is skipped. Edits to the column
        ' definitions therefore take effect only the first time the schema is built in an
        ' application domain.
        If Not IsSchemaInitialized Then

            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_Escola", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The table is bound to the data provider named "SubSonicProvider". The registration
            ' at the end of this method uses the same name, and both must name a provider present
            ' in configuration.
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            ' Together with the "D_Escola" name passed to the Table constructor, this owner name
            ' identifies the table as dbo.D_Escola for queries built from this schema.
            tblSchema.SchemaName = "dbo"
            'columns

            Dim colvarPk_Escola As New TableSchema.TableColumn(tblSchema)
            ' Primary key. The database fills it on insert (AutoIncrement), so Insert never
            ' assigns it. Update must supply it to identify the row.
            colvarPk_Escola.ColumnName = "PK_Escola"
            ' Int32 matches the Integer type of the Pk_Escola property, which reads the value with
            ' GetColumnValue(Of Integer).
            colvarPk_Escola.DataType = DbType.Int32
            ' Integer, date and boolean columns use MaxLength 0, because a length does not apply
            ' to them.
            colvarPk_Escola.MaxLength = 0
            colvarPk_Escola.AutoIncrement = True
            ' The key is the only column declared as not nullable, which is why it is the only
            ' integer column without a HasValue companion property.
            colvarPk_Escola.IsNullable = False
            ' No other column in this schema is marked as the primary key. LoadByKey, used by the
            ' key constructor, looks rows up through this column.
            colvarPk_Escola.IsPrimaryKey = True
            ' No column in this schema is flagged as a foreign key, the FK_ columns included. The
            ' schema carries no relations, and related rows are reached by explicit queries such
            ' as DistribuicaoCurricularRecords.
            colvarPk_Escola.IsForeignKey = False
            ' IsReadOnly is False for all 39 columns, the key included, so the schema marks none
            ' of them as excluded from writes.
            colvarPk_Escola.IsReadOnly = False
            ' The order of these Add calls defines the index each column gets in Schema.Columns.
            ' The accessors at the end of the class depend on that order.
            tblSchema.Columns.Add(colvarPk_Escola)

            ' Only ColumnName, DataType and MaxLength vary among the 38 columns after the key. In
            ' each of them AutoIncrement, IsPrimaryKey, IsForeignKey and IsReadOnly are False and
            ' IsNullable is True.
            Dim colvarFk_EscolaMISI As New TableSchema.TableColumn(tblSchema)
            ' This ColumnName must equal Columns.Fk_EscolaMISI ("FK_EscolaMISI"). The
            ' Fk_EscolaMISI and Fk_EscolaMISIHasValue properties read and write the column through
            ' that constant.
            colvarFk_EscolaMISI.ColumnName = "FK_EscolaMISI"
            colvarFk_EscolaMISI.DataType = DbType.Int32
            colvarFk_EscolaMISI.MaxLength = 0
            colvarFk_EscolaMISI.AutoIncrement = False
            ' Every column after the primary key is nullable. The typed properties below replace
            ' NULL with a fixed value when reading.
            colvarFk_EscolaMISI.IsNullable = True
            colvarFk_EscolaMISI.IsPrimaryKey = False
            colvarFk_EscolaMISI.IsForeignKey = False
            colvarFk_EscolaMISI.IsReadOnly = False
            ' Being the second Add, this column is index 1, which Fk_EscolaMISIColumn returns.
            tblSchema.Columns.Add(colvarFk_EscolaMISI)

            ' CodCliente is the first text column. Like every AnsiString column here, it maps to a
            ' String property with no HasValue companion. Storing NULL means assigning Nothing to
            ' that property, the same value the HasValue setters pass when they clear a column.
            Dim colvarCodCliente As New TableSchema.TableColumn(tblSchema)
            colvarCodCliente.ColumnName = "CodCliente"
            ' AnsiString maps to a non-Unicode string. MaxLength is the column width in
            ' characters, here 50.
            colvarCodCliente.DataType = DbType.AnsiString
            ' No member of this class compares a string's length with MaxLength before Save. A
            ' value longer than 50 characters is first met by the database.
            colvarCodCliente.MaxLength = 50
            colvarCodCliente.AutoIncrement = False
            colvarCodCliente.IsNullable = True
            colvarCodCliente.IsPrimaryKey = False
            colvarCodCliente.IsForeignKey = False
            colvarCodCliente.IsReadOnly = False
            tblSchema.Columns.Add(colvarCodCliente)

            Dim colvarFk_DRE As New TableSchema.TableColumn(tblSchema)
            colvarFk_DRE.ColumnName = "FK_DRE"
            colvarFk_DRE.DataType = DbType.Int32
            colvarFk_DRE.MaxLength = 0
            colvarFk_DRE.AutoIncrement = False
            colvarFk_DRE.IsNullable = True
            colvarFk_DRE.IsPrimaryKey = False
            colvarFk_DRE.IsForeignKey = False
            colvarFk_DRE.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_DRE)

            Dim colvarFk_CAE As New TableSchema.TableColumn(tblSchema)
            colvarFk_CAE.ColumnName = "FK_CAE"
            colvarFk_CAE.DataType = DbType.Int32
            colvarFk_CAE.MaxLength = 0
            colvarFk_CAE.AutoIncrement = False
            colvarFk_CAE.IsNullable = True
            colvarFk_CAE.IsPrimaryKey = False
            colvarFk_CAE.IsForeignKey = False
            colvarFk_CAE.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_CAE)

            Dim colvarMorada As New TableSchema.TableColumn(tblSchema)
            colvarMorada.ColumnName = "Morada"
            colvarMorada.DataType = DbType.AnsiString
            colvarMorada.MaxLength = 255
            colvarMorada.AutoIncrement = False
            colvarMorada.IsNullable = True
            colvarMorada.IsPrimaryKey = False
            colvarMorada.IsForeignKey = False
            colvarMorada.IsReadOnly = False
            tblSchema.Columns.Add(colvarMorada)

            Dim colvarFk_CodigoPostal As New TableSchema.TableColumn(tblSchema)
            colvarFk_CodigoPostal.ColumnName = "FK_CodigoPostal"
            colvarFk_CodigoPostal.DataType = DbType.Int32
            colvarFk_CodigoPostal.MaxLength = 0
            colvarFk_CodigoPostal.AutoIncrement = False
            colvarFk_CodigoPostal.IsNullable = True
            colvarFk_CodigoPostal.IsPrimaryKey = False
            colvarFk_CodigoPostal.IsForeignKey = False
            colvarFk_CodigoPostal.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_CodigoPostal)

            ' Telefone, Telemovel and Fax are three separate 50-character AnsiString columns at
            ' indexes 7, 8 and 9, each with its own String property.
            Dim colvarTelefone As New TableSchema.TableColumn(tblSchema)
            colvarTelefone.ColumnName = "Telefone"
            colvarTelefone.DataType = DbType.AnsiString
            colvarTelefone.MaxLength = 50
            colvarTelefone.AutoIncrement = False
            colvarTelefone.IsNullable = True
            colvarTelefone.IsPrimaryKey = False
            colvarTelefone.IsForeignKey = False
            colvarTelefone.IsReadOnly = False
            tblSchema.Columns.Add(colvarTelefone)

            Dim colvarTelemovel As New TableSchema.TableColumn(tblSchema)
            colvarTelemovel.ColumnName = "Telemovel"
            colvarTelemovel.DataType = DbType.AnsiString
            colvarTelemovel.MaxLength = 50
            colvarTelemovel.AutoIncrement = False
            colvarTelemovel.IsNullable = True
            colvarTelemovel.IsPrimaryKey = False
            colvarTelemovel.IsForeignKey = False
            colvarTelemovel.IsReadOnly = False
            tblSchema.Columns.Add(colvarTelemovel)

            Dim colvarFax As New TableSchema.TableColumn(tblSchema)
            colvarFax.ColumnName = "Fax"
            colvarFax.DataType = DbType.AnsiString
            colvarFax.MaxLength = 50
            colvarFax.AutoIncrement = False
            colvarFax.IsNullable = True
            colvarFax.IsPrimaryKey = False
            colvarFax.IsForeignKey = False
            colvarFax.IsReadOnly = False
            tblSchema.Columns.Add(colvarFax)

            Dim colvarEmail As New TableSchema.TableColumn(tblSchema)
            colvarEmail.ColumnName = "Email"
            colvarEmail.DataType = DbType.AnsiString
            ' Email is the widest text column at 500 characters. The others are 50 or 255
            ' characters, or 2 for the two Sexo columns.
            colvarEmail.MaxLength = 500
            colvarEmail.AutoIncrement = False
            colvarEmail.IsNullable = True
            colvarEmail.IsPrimaryKey = False
            colvarEmail.IsForeignKey = False
            colvarEmail.IsReadOnly = False
            tblSchema.Columns.Add(colvarEmail)

            ' PortariaEscola, DataPortaria and ObsPortaria sit together at indexes 11 to 13, as
            ' text, date and text.
            Dim colvarPortariaEscola As New TableSchema.TableColumn(tblSchema)
            colvarPortariaEscola.ColumnName = "PortariaEscola"
            colvarPortariaEscola.DataType = DbType.AnsiString
            colvarPortariaEscola.MaxLength = 50
            colvarPortariaEscola.AutoIncrement = False
            colvarPortariaEscola.IsNullable = True
            colvarPortariaEscola.IsPrimaryKey = False
            colvarPortariaEscola.IsForeignKey = False
            colvarPortariaEscola.IsReadOnly = False
            tblSchema.Columns.Add(colvarPortariaEscola)

            ' DataPortaria is the first of four DateTime columns; the others are InicioActividade,
            ' CreatedOn and ModifiedOn. Each is read through Nullable(Of DateTime) and has a
            ' HasValue companion property.
            Dim colvarDataPortaria As New TableSchema.TableColumn(tblSchema)
            colvarDataPortaria.ColumnName = "DataPortaria"
            colvarDataPortaria.DataType = DbType.DateTime
            colvarDataPortaria.MaxLength = 0
            colvarDataPortaria.AutoIncrement = False
            colvarDataPortaria.IsNullable = True
            colvarDataPortaria.IsPrimaryKey = False
            colvarDataPortaria.IsForeignKey = False
            colvarDataPortaria.IsReadOnly = False
            tblSchema.Columns.Add(colvarDataPortaria)

            Dim colvarObsPortaria As New TableSchema.TableColumn(tblSchema)
            colvarObsPortaria.ColumnName = "ObsPortaria"
            colvarObsPortaria.DataType = DbType.AnsiString
            colvarObsPortaria.MaxLength = 255
            colvarObsPortaria.AutoIncrement = False
            colvarObsPortaria.IsNullable = True
            colvarObsPortaria.IsPrimaryKey = False
            colvarObsPortaria.IsForeignKey = False
            colvarObsPortaria.IsReadOnly = False
            tblSchema.Columns.Add(colvarObsPortaria)

            Dim colvarFk_Distrito As New TableSchema.TableColumn(tblSchema)
            colvarFk_Distrito.ColumnName = "FK_Distrito"
            colvarFk_Distrito.DataType = DbType.Int32
            colvarFk_Distrito.MaxLength = 0
            colvarFk_Distrito.AutoIncrement = False
            colvarFk_Distrito.IsNullable = True
            colvarFk_Distrito.IsPrimaryKey = False
            colvarFk_Distrito.IsForeignKey = False
            colvarFk_Distrito.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Distrito)

            Dim colvarFk_Concelho As New TableSchema.TableColumn(tblSchema)
            colvarFk_Concelho.ColumnName = "FK_Concelho"
            colvarFk_Concelho.DataType = DbType.Int32
            colvarFk_Concelho.MaxLength = 0
            colvarFk_Concelho.AutoIncrement = False
            colvarFk_Concelho.IsNullable = True
            colvarFk_Concelho.IsPrimaryKey = False
            colvarFk_Concelho.IsForeignKey = False
            colvarFk_Concelho.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Concelho)

            Dim colvarFk_Freguesia As New TableSchema.TableColumn(tblSchema)
            colvarFk_Freguesia.ColumnName = "FK_Freguesia"
            colvarFk_Freguesia.DataType = DbType.Int32
            colvarFk_Freguesia.MaxLength = 0
            colvarFk_Freguesia.AutoIncrement = False
            colvarFk_Freguesia.IsNullable = True
            colvarFk_Freguesia.IsPrimaryKey = False
            colvarFk_Freguesia.IsForeignKey = False
            colvarFk_Freguesia.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Freguesia)

            ' FK_OrgaoGestao starts a group of three columns: an Int32, a 255-character name and a
            ' 2-character Sexo column, at indexes 17 to 19. FK_ServicosAdm, NomeServicosAdm and
            ' SexoServicosAdm repeat the same types and widths at indexes 20 to 22.
            Dim colvarFk_OrgaoGestao As New TableSchema.TableColumn(tblSchema)
            colvarFk_OrgaoGestao.ColumnName = "FK_OrgaoGestao"
            colvarFk_OrgaoGestao.DataType = DbType.Int32
            colvarFk_OrgaoGestao.MaxLength = 0
            colvarFk_OrgaoGestao.AutoIncrement = False
            colvarFk_OrgaoGestao.IsNullable = True
            colvarFk_OrgaoGestao.IsPrimaryKey = False
            colvarFk_OrgaoGestao.IsForeignKey = False
            colvarFk_OrgaoGestao.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_OrgaoGestao)

            Dim colvarNomeOrgaoGestao As New TableSchema.TableColumn(tblSchema)
            colvarNomeOrgaoGestao.ColumnName = "NomeOrgaoGestao"
            colvarNomeOrgaoGestao.DataType = DbType.AnsiString
            colvarNomeOrgaoGestao.MaxLength = 255
            colvarNomeOrgaoGestao.AutoIncrement = False
            colvarNomeOrgaoGestao.IsNullable = True
            colvarNomeOrgaoGestao.IsPrimaryKey = False
            colvarNomeOrgaoGestao.IsForeignKey = False
            colvarNomeOrgaoGestao.IsReadOnly = False
            tblSchema.Columns.Add(colvarNomeOrgaoGestao)

            Dim colvarSexoOrgaoGestao As New TableSchema.TableColumn(tblSchema)
            colvarSexoOrgaoGestao.ColumnName = "SexoOrgaoGestao"
            colvarSexoOrgaoGestao.DataType = DbType.AnsiString
            ' At most two characters fit in this column.
            colvarSexoOrgaoGestao.MaxLength = 2
            colvarSexoOrgaoGestao.AutoIncrement = False
            colvarSexoOrgaoGestao.IsNullable = True
            colvarSexoOrgaoGestao.IsPrimaryKey = False
            colvarSexoOrgaoGestao.IsForeignKey = False
            colvarSexoOrgaoGestao.IsReadOnly = False
            tblSchema.Columns.Add(colvarSexoOrgaoGestao)

            Dim colvarFk_ServicosAdm As New TableSchema.TableColumn(tblSchema)
            colvarFk_ServicosAdm.ColumnName = "FK_ServicosAdm"
            colvarFk_ServicosAdm.DataType = DbType.Int32
            colvarFk_ServicosAdm.MaxLength = 0
            colvarFk_ServicosAdm.AutoIncrement = False
            colvarFk_ServicosAdm.IsNullable = True
            colvarFk_ServicosAdm.IsPrimaryKey = False
            colvarFk_ServicosAdm.IsForeignKey = False
            colvarFk_ServicosAdm.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_ServicosAdm)

            Dim colvarNomeServicosAdm As New TableSchema.TableColumn(tblSchema)
            colvarNomeServicosAdm.ColumnName = "NomeServicosAdm"
            colvarNomeServicosAdm.DataType = DbType.AnsiString
            colvarNomeServicosAdm.MaxLength = 255
            colvarNomeServicosAdm.AutoIncrement = False
            colvarNomeServicosAdm.IsNullable = True
            colvarNomeServicosAdm.IsPrimaryKey = False
            colvarNomeServicosAdm.IsForeignKey = False
            colvarNomeServicosAdm.IsReadOnly = False
            tblSchema.Columns.Add(colvarNomeServicosAdm)

            Dim colvarSexoServicosAdm As New TableSchema.TableColumn(tblSchema)
            colvarSexoServicosAdm.ColumnName = "SexoServicosAdm"
            colvarSexoServicosAdm.DataType = DbType.AnsiString
            colvarSexoServicosAdm.MaxLength = 2
            colvarSexoServicosAdm.AutoIncrement = False
            colvarSexoServicosAdm.IsNullable = True
            colvarSexoServicosAdm.IsPrimaryKey = False
            colvarSexoServicosAdm.IsForeignKey = False
            colvarSexoServicosAdm.IsReadOnly = False
            tblSchema.Columns.Add(colvarSexoServicosAdm)

            Dim colvarNif As New TableSchema.TableColumn(tblSchema)
            colvarNif.ColumnName = "NIF"
            ' NIF is stored as Int32, so its value cannot exceed 2,147,483,647. A nine-digit
            ' number such as 123456789 fits.
            colvarNif.DataType = DbType.Int32
            colvarNif.MaxLength = 0
            colvarNif.AutoIncrement = False
            colvarNif.IsNullable = True
            colvarNif.IsPrimaryKey = False
            colvarNif.IsForeignKey = False
            colvarNif.IsReadOnly = False
            tblSchema.Columns.Add(colvarNif)

            ' NIB is text while NIF is Int32. NIB keeps every character it is given, but a NIF
            ' value loses any leading zero: "012345678" can only be stored as the number 12345678.
            Dim colvarNib As New TableSchema.TableColumn(tblSchema)
            colvarNib.ColumnName = "NIB"
            colvarNib.DataType = DbType.AnsiString
            colvarNib.MaxLength = 50
            colvarNib.AutoIncrement = False
            colvarNib.IsNullable = True
            colvarNib.IsPrimaryKey = False
            colvarNib.IsForeignKey = False
            colvarNib.IsReadOnly = False
            tblSchema.Columns.Add(colvarNib)

            Dim colvarFk_Natureza As New TableSchema.TableColumn(tblSchema)
            colvarFk_Natureza.ColumnName = "FK_Natureza"
            colvarFk_Natureza.DataType = DbType.Int32
            colvarFk_Natureza.MaxLength = 0
            colvarFk_Natureza.AutoIncrement = False
            colvarFk_Natureza.IsNullable = True
            colvarFk_Natureza.IsPrimaryKey = False
            colvarFk_Natureza.IsForeignKey = False
            colvarFk_Natureza.IsReadOnly = False
            tblSchema.Columns.Add(colvarFk_Natureza)

            Dim colvarNumAlvara As New TableSchema.TableColumn(tblSchema)
            colvarNumAlvara.ColumnName = "NumAlvara"
            colvarNumAlvara.DataType = DbType.AnsiString
            colvarNumAlvara.MaxLength = 50
            colvarNumAlvara.AutoIncrement = False
            colvarNumAlvara.IsNullable = True
            colvarNumAlvara.IsPrimaryKey = False
            colvarNumAlvara.IsForeignKey = False
            colvarNumAlvara.IsReadOnly = False
            tblSchema.Columns.Add(colvarNumAlvara)

            ' InicioActividade is the DateTime column at index 27. As with DataPortaria, its
            ' property maps NULL to 1 January 1900.
            Dim colvarInicioActividade As New TableSchema.TableColumn(tblSchema)
            colvarInicioActividade.ColumnName = "InicioActividade"
            colvarInicioActividade.DataType = DbType.DateTime
            colvarInicioActividade.MaxLength = 0
            colvarInicioActividade.AutoIncrement = False
            colvarInicioActividade.IsNullable = True
            colvarInicioActividade.IsPrimaryKey = False
            colvarInicioActividade.IsForeignKey = False
            colvarInicioActividade.IsReadOnly = False
            tblSchema.Columns.Add(colvarInicioActividade)

            Dim colvarNomeImpressao As New TableSchema.TableColumn(tblSchema)
            colvarNomeImpressao.ColumnName = "NomeImpressao"
            colvarNomeImpressao.DataType = DbType.AnsiString
            colvarNomeImpressao.MaxLength = 255
            colvarNomeImpressao.AutoIncrement = False
            colvarNomeImpressao.IsNullable = True
            colvarNomeImpressao.IsPrimaryKey = False
            colvarNomeImpressao.IsForeignKey = False
            colvarNomeImpressao.IsReadOnly = False
            tblSchema.Columns.Add(colvarNomeImpressao)

            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy occupy indexes 29 to 32 in that
            ' order. Nothing in this schema sets them apart from the other nullable columns.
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

            ' CreatedBy and ModifiedBy are 50-character AnsiString columns. No code in this class
            ' copies the user name that Insert and Update pass to Save into either of them.
            Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarModifiedBy)

            Dim colvarEscolaPrivada As New TableSchema.TableColumn(tblSchema)
            colvarEscolaPrivada.ColumnName = "EscolaPrivada"
            ' A nullable boolean column. The property reads NULL back as False.
            colvarEscolaPrivada.DataType = DbType.Boolean
            colvarEscolaPrivada.MaxLength = 0
            colvarEscolaPrivada.AutoIncrement = False
            colvarEscolaPrivada.IsNullable = True
            colvarEscolaPrivada.IsPrimaryKey = False
            colvarEscolaPrivada.IsForeignKey = False
            colvarEscolaPrivada.IsReadOnly = False
            tblSchema.Columns.Add(colvarEscolaPrivada)

            Dim colvarNiss As New TableSchema.TableColumn(tblSchema)
            colvarNiss.ColumnName = "NISS"
            colvarNiss.DataType = DbType.AnsiString
            colvarNiss.MaxLength = 50
            colvarNiss.AutoIncrement = False
            colvarNiss.IsNullable = True
            colvarNiss.IsPrimaryKey = False
            colvarNiss.IsForeignKey = False
            colvarNiss.IsReadOnly = False
            tblSchema.Columns.Add(colvarNiss)

            Dim colvarNumCGA As New TableSchema.TableColumn(tblSchema)
            colvarNumCGA.ColumnName = "NumCGA"
            colvarNumCGA.DataType = DbType.AnsiString
            colvarNumCGA.MaxLength = 50
            colvarNumCGA.AutoIncrement = False
            colvarNumCGA.IsNullable = True
            colvarNumCGA.IsPrimaryKey = False
            colvarNumCGA.IsForeignKey = False
            colvarNumCGA.IsReadOnly = False
            tblSchema.Columns.Add(colvarNumCGA)

            ' CodigoEscola is a nullable Int32 separate from the PK_Escola key. It can hold any
            ' integer, including 0, and reads as 0 when NULL.
            Dim colvarCodigoEscola As New TableSchema.TableColumn(tblSchema)
            colvarCodigoEscola.ColumnName = "CodigoEscola"
            colvarCodigoEscola.DataType = DbType.Int32
            colvarCodigoEscola.MaxLength = 0
            colvarCodigoEscola.AutoIncrement = False
            colvarCodigoEscola.IsNullable = True
            colvarCodigoEscola.IsPrimaryKey = False
            colvarCodigoEscola.IsForeignKey = False
            colvarCodigoEscola.IsReadOnly = False
            tblSchema.Columns.Add(colvarCodigoEscola)

            ' The second of the two Boolean columns. It sits at index 37, while EscolaPrivada is
            ' at index 33.
            Dim colvarImprimeFreguesiaNosMapas As New TableSchema.TableColumn(tblSchema)
            colvarImprimeFreguesiaNosMapas.ColumnName = "ImprimeFreguesiaNosMapas"
            colvarImprimeFreguesiaNosMapas.DataType = DbType.Boolean
            colvarImprimeFreguesiaNosMapas.MaxLength = 0
            colvarImprimeFreguesiaNosMapas.AutoIncrement = False
            colvarImprimeFreguesiaNosMapas.IsNullable = True
            colvarImprimeFreguesiaNosMapas.IsPrimaryKey = False
            colvarImprimeFreguesiaNosMapas.IsForeignKey = False
            colvarImprimeFreguesiaNosMapas.IsReadOnly = False
            tblSchema.Columns.Add(colvarImprimeFreguesiaNosMapas)

            ' This is the last Add, so the column is index 38. A column appended after it would
            ' take index 39 and would need its own accessor using that index.
            Dim colvarLocalidadeImpressao As New TableSchema.TableColumn(tblSchema)
            colvarLocalidadeImpressao.ColumnName = "LocalidadeImpressao"
            colvarLocalidadeImpressao.DataType = DbType.AnsiString
            colvarLocalidadeImpressao.MaxLength = 255
            colvarLocalidadeImpressao.AutoIncrement = False
            colvarLocalidadeImpressao.IsNullable = True
            colvarLocalidadeImpressao.IsPrimaryKey = False
            colvarLocalidadeImpressao.IsForeignKey = False
            colvarLocalidadeImpressao.IsReadOnly = False
            tblSchema.Columns.Add(colvarLocalidadeImpressao)

            ' Once BaseSchema is set, the Schema property stops calling SetSQLProps.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_Escola", tblSchema)
        End If
    End Sub
#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Returns a query over this table. Going through Schema makes sure the schema is built before
    ''' the query uses it.
    ''' </summary>
    Public Shared Function CreateQuery() As SubSonic.Query
        ' Each call builds a new Query over the shared schema. Conditions added to one returned
        ' query do not affect the query the next call returns.
        Return New SubSonic.Query(Schema)
    End Function
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column-name constants for queries, LoadByParam and the typed properties. The values are the
    ''' database column names, which differ in case from some member names; for example, Fk_Dre
    ''' holds "FK_DRE".
    ''' </summary>
    Public Structure Columns
           ''' <summary>
           ''' A Visual Basic structure must have at least one instance member. This field meets
           ''' that requirement, since every other member is Shared.
           ''' </summary>
           Dim x As Integer

           ''' <summary>
           ''' Member names follow the property names, and values follow the ColumnName strings in
           ''' GetTableSchema. If a value here stopped matching a ColumnName there, the properties
           ''' using it would name a column the schema does not declare.
           ''' </summary>
           Public Shared Pk_Escola As String = "PK_Escola"
           Public Shared Fk_EscolaMISI As String = "FK_EscolaMISI"
           Public Shared CodCliente As String = "CodCliente"
           Public Shared Fk_Dre As String = "FK_DRE"
           Public Shared Fk_Cae As String = "FK_CAE"
           Public Shared Morada As String = "Morada"
           Public Shared Fk_CodigoPostal As String = "FK_CodigoPostal"
           Public Shared Telefone As String = "Telefone"
           Public Shared Telemovel As String = "Telemovel"
           Public Shared Fax As String = "Fax"
           Public Shared Email As String = "Email"
           Public Shared PortariaEscola As String = "PortariaEscola"
           Public Shared DataPortaria As String = "DataPortaria"
           Public Shared ObsPortaria As String = "ObsPortaria"
           Public Shared Fk_Distrito As String = "FK_Distrito"
           Public Shared Fk_Concelho As String = "FK_Concelho"
           Public Shared Fk_Freguesia As String = "FK_Freguesia"
           Public Shared Fk_OrgaoGestao As String = "FK_OrgaoGestao"
           Public Shared NomeOrgaoGestao As String = "NomeOrgaoGestao"
           Public Shared SexoOrgaoGestao As String = "SexoOrgaoGestao"
           Public Shared Fk_ServicosAdm As String = "FK_ServicosAdm"
           Public Shared NomeServicosAdm As String = "NomeServicosAdm"
           Public Shared SexoServicosAdm As String = "SexoServicosAdm"
           Public Shared Nif As String = "NIF"
           Public Shared Nib As String = "NIB"
           Public Shared Fk_Natureza As String = "FK_Natureza"
           Public Shared NumAlvara As String = "NumAlvara"
           Public Shared InicioActividade As String = "InicioActividade"
           Public Shared NomeImpressao As String = "NomeImpressao"
           Public Shared CreatedOn As String = "CreatedOn"
           Public Shared CreatedBy As String = "CreatedBy"
           Public Shared ModifiedOn As String = "ModifiedOn"
           Public Shared ModifiedBy As String = "ModifiedBy"
           Public Shared EscolaPrivada As String = "EscolaPrivada"
           Public Shared Niss As String = "NISS"
           Public Shared NumCGA As String = "NumCGA"
           Public Shared CodigoEscola As String = "CodigoEscola"
           Public Shared ImprimeFreguesiaNosMapas As String = "ImprimeFreguesiaNosMapas"
           ''' <summary>
           ''' Members are looked up by name, so unlike Schema.Columns their order carries no index.
           ''' </summary>
           Public Shared LocalidadeImpressao As String = "LocalidadeImpressao"
    End Structure
#End Region

    ''' <summary>
    ''' XmlSerializer writes each property marked XmlAttribute as an attribute with the name given
    ''' here. When reading XML back, it creates the object through the parameterless constructor. A
    ''' deserialized Escola therefore starts marked new, with defaults applied, before its
    ''' properties are assigned.
    ''' </summary>
    <XmlAttribute("Pk_Escola")> _
    Public Property Pk_Escola() As Integer
        Get
            ' The key is read as a plain Integer with no NULL handling, because the column is not
            ' nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_Escola)
        End Get
        Set(ByVal value As Integer)
            ' Insert never assigns this setter. Update does, and the key set here is the only
            ' thing that tells Save which row to change.
            SetColumnValue(Columns.Pk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' Serialized under the property name, not the column name ("Fk_EscolaMISI" rather than
    ''' "FK_EscolaMISI").
    ''' </summary>
    <XmlAttribute("Fk_EscolaMISI")> _
    Public Property Fk_EscolaMISI() As Integer
        Get
            ' Nullable integer columns read NULL as 0, so a stored 0 and a NULL look the same
            ' here. Use the matching HasValue property to tell them apart.
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaMISI)
            ' Example: a stored 42 takes the Else branch and returns 42, while a NULL comes back
            ' as Nothing and returns 0.
            If tmp Is Nothing Then
                Return 0
            Else
                ' CType unwraps the Nullable(Of Integer). This branch is reached only when tmp
                ' holds a value, so the unwrap always has something to return.
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            ' Any assignment through this setter stores a value. It never writes NULL; passing 0
            ' stores 0.
            SetColumnValue(Columns.Fk_EscolaMISI, value)
        End Set
    End Property

    ''' <summary>
    ''' Not serialized. After an XML round trip, a column that was NULL comes back as 0 and is then
    ''' stored as a value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaMISIHasValue() As Boolean
        Get
            ' Visual Basic evaluates Is before Not, so this is Not (value Is Nothing). It is True
            ' for any stored number, 0 included, and False only for NULL.
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaMISI) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first because the True branch has to know whether the
            ' column is NULL before it writes anything.
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EscolaMISI)
            ' False clears the column to NULL. True only replaces NULL with 0 and leaves an
            ' existing value untouched; for example, 42 stays 42.
            If Not value Then
                SetColumnValue(Columns.Fk_EscolaMISI, Nothing)
            ElseIf value And tmp Is Nothing Then
                ' After this write, Fk_EscolaMISI reads 0 and Fk_EscolaMISIHasValue reads True.
                ' The 0 is now a value of the record, so the next Save writes it.
                SetColumnValue(Columns.Fk_EscolaMISI, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String properties pass the value straight to and from the column with no NULL substitution,
    ''' unlike the Integer, DateTime and Boolean properties.
    ''' </summary>
    <XmlAttribute("CodCliente")> _
    Public Property CodCliente() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodCliente)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CodCliente, value)
        End Set
    End Property

    <XmlAttribute("Fk_Dre")> _
    Public Property Fk_Dre() As Integer
        Get
            ' Worked case for a row whose FK_DRE is NULL. Fk_Dre returns 0 and Fk_DreHasValue
            ' returns False. Setting Fk_DreHasValue to True writes 0, and then the two return 0
            ' and True. Setting Fk_Dre to 7 instead writes 7 directly.
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Dre)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Dre, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DreHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Dre) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Dre)
            If Not value Then
                ' After this, Fk_Dre reads 0 again, the same as for a stored 0; only
                ' Fk_DreHasValue shows the difference.
                SetColumnValue(Columns.Fk_Dre, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Dre, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Cae")> _
    Public Property Fk_Cae() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Cae)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Cae, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_CaeHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Cae) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Cae)
            If Not value Then
                SetColumnValue(Columns.Fk_Cae, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Cae, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Morada")> _
    Public Property Morada() As String
        Get
            Return GetColumnValue(Of String)(Columns.Morada)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Morada, value)
        End Set
    End Property

    <XmlAttribute("Fk_CodigoPostal")> _
    Public Property Fk_CodigoPostal() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CodigoPostal)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_CodigoPostal, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_CodigoPostalHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CodigoPostal) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_CodigoPostal)
            If Not value Then
                SetColumnValue(Columns.Fk_CodigoPostal, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_CodigoPostal, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Telefone")> _
    Public Property Telefone() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telefone)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telefone, value)
        End Set
    End Property

    <XmlAttribute("Telemovel")> _
    Public Property Telemovel() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel, value)
        End Set
    End Property

    <XmlAttribute("Fax")> _
    Public Property Fax() As String
        Get
            Return GetColumnValue(Of String)(Columns.Fax)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Fax, value)
        End Set
    End Property

    <XmlAttribute("Email")> _
    Public Property Email() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email, value)
        End Set
    End Property

    <XmlAttribute("PortariaEscola")> _
    Public Property PortariaEscola() As String
        Get
            Return GetColumnValue(Of String)(Columns.PortariaEscola)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.PortariaEscola, value)
        End Set
    End Property

    <XmlAttribute("DataPortaria")> _
    Public Property DataPortaria() As DateTime
        Get
            ' Nullable dates read NULL as 1 January 1900, the same value that setting
            ' DataPortariaHasValue to True writes. Check DataPortariaHasValue rather than
            ' comparing against that date.
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataPortaria)
            If tmp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(tmp, DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            ' The setter stores any DateTime, 1 January 1900 included. After DataPortaria is set
            ' to New DateTime(1900, 1, 1), the getter returns the same date it gives for NULL, but
            ' DataPortariaHasValue is True.
            SetColumnValue(Columns.DataPortaria, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataPortariaHasValue() As Boolean
        Get
            ' Any stored date counts as a value here, even 1 January 1900, because only Nothing
            ' makes the Is test True.
            Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DataPortaria) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataPortaria)
            ' Passing False writes Nothing, and from then on the DataPortaria getter returns 1
            ' January 1900.
            If Not value Then
                SetColumnValue(Columns.DataPortaria, Nothing)
            ElseIf value And tmp Is Nothing Then
                ' Setting True on a NULL date stores 1 January 1900, not the current date.
                SetColumnValue(Columns.DataPortaria, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ObsPortaria")> _
    Public Property ObsPortaria() As String
        Get
            Return GetColumnValue(Of String)(Columns.ObsPortaria)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ObsPortaria, value)
        End Set
    End Property

    <XmlAttribute("Fk_Distrito")> _
    Public Property Fk_Distrito() As Integer
        Get
            ' Fk_Distrito, Fk_Concelho and Fk_Freguesia are three independent nullable integers.
            ' Setting one of them neither reads nor changes the other two.
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Distrito)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Distrito, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistritoHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Distrito) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Distrito)
            If Not value Then
                SetColumnValue(Columns.Fk_Distrito, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Distrito, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Concelho")> _
    Public Property Fk_Concelho() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Concelho)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Concelho, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ConcelhoHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Concelho) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Concelho)
            If Not value Then
                SetColumnValue(Columns.Fk_Concelho, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Concelho, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Freguesia")> _
    Public Property Fk_Freguesia() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Freguesia)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Freguesia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_FreguesiaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Freguesia) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Freguesia)
            If Not value Then
                SetColumnValue(Columns.Fk_Freguesia, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Freguesia, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_OrgaoGestao")> _
    Public Property Fk_OrgaoGestao() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OrgaoGestao)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OrgaoGestao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_OrgaoGestaoHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OrgaoGestao) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OrgaoGestao)
            If Not value Then
                SetColumnValue(Columns.Fk_OrgaoGestao, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_OrgaoGestao, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NomeOrgaoGestao")> _
    Public Property NomeOrgaoGestao() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeOrgaoGestao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeOrgaoGestao, value)
        End Set
    End Property

    <XmlAttribute("SexoOrgaoGestao")> _
    Public Property SexoOrgaoGestao() As String
        Get
            ' The property accepts a string of any length. The two-character limit exists only in
            ' the schema's MaxLength for this column.
            Return GetColumnValue(Of String)(Columns.SexoOrgaoGestao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.SexoOrgaoGestao, value)
        End Set
    End Property

    <XmlAttribute("Fk_ServicosAdm")> _
    Public Property Fk_ServicosAdm() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ServicosAdm)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ServicosAdm, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ServicosAdmHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ServicosAdm) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ServicosAdm)
            If Not value Then
                SetColumnValue(Columns.Fk_ServicosAdm, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_ServicosAdm, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NomeServicosAdm")> _
    Public Property NomeServicosAdm() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeServicosAdm)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeServicosAdm, value)
        End Set
    End Property

    <XmlAttribute("SexoServicosAdm")> _
    Public Property SexoServicosAdm() As String
        Get
            Return GetColumnValue(Of String)(Columns.SexoServicosAdm)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.SexoServicosAdm, value)
        End Set
    End Property

    <XmlAttribute("Nif")> _
    Public Property Nif() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Nif)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Nif, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NifHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Nif) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Nif)
            If Not value Then
                SetColumnValue(Columns.Nif, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Nif, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Nib")> _
    Public Property Nib() As String
        Get
            Return GetColumnValue(Of String)(Columns.Nib)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Nib, value)
        End Set
    End Property

    <XmlAttribute("Fk_Natureza")> _
    Public Property Fk_Natureza() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Natureza)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Natureza, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_NaturezaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Natureza) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Natureza)
            If Not value Then
                SetColumnValue(Columns.Fk_Natureza, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.Fk_Natureza, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NumAlvara")> _
    Public Property NumAlvara() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumAlvara)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NumAlvara, value)
        End Set
    End Property

    <XmlAttribute("InicioActividade")> _
    Public Property InicioActividade() As DateTime
        Get
            ' Example: for a NULL InicioActividade the getter returns 1 January 1900 and
            ' InicioActividadeHasValue returns False. Setting InicioActividadeHasValue to True
            ' stores that same date, so the getter's result stays the same while HasValue turns
            ' True.
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioActividade)
            If tmp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(tmp, DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.InicioActividade, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property InicioActividadeHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioActividade) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioActividade)
            If Not value Then
                SetColumnValue(Columns.InicioActividade, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.InicioActividade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("NomeImpressao")> _
    Public Property NomeImpressao() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeImpressao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeImpressao, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' CreatedOn follows the same rule: a record without a creation date reports 1 January
            ' 1900.
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If tmp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(tmp, DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            ' The setter stores exactly the DateTime given, time of day included. This class does
            ' no conversion or rounding.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And tmp Is Nothing Then
                ' After this write, CreatedOnHasValue turns True while CreatedOn still returns 1
                ' January 1900, the same date it returned for NULL.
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
    Public Property ModifiedOn() As DateTime
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If tmp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(tmp, DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And tmp Is Nothing Then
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

    <XmlAttribute("EscolaPrivada")> _
    Public Property EscolaPrivada() As Boolean
        Get
            ' Nullable booleans read NULL as False. Without EscolaPrivadaHasValue, an unset flag
            ' and an explicit False cannot be told apart.
            Dim tmp = GetColumnValue(Of Nullable(Of Boolean))(Columns.EscolaPrivada)
            If tmp Is Nothing Then
                Return False
            Else
                Return CType(tmp, Boolean)
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Assigning False here stores False, which EscolaPrivadaHasValue then reports as a
            ' value. A False written by this setter and a NULL read back as False are kept apart
            ' that way.
            SetColumnValue(Columns.EscolaPrivada, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property EscolaPrivadaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Boolean))(Columns.EscolaPrivada) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Boolean))(Columns.EscolaPrivada)
            If Not value Then
                ' After this write, the EscolaPrivada getter returns False again, the same as for
                ' a stored False.
                SetColumnValue(Columns.EscolaPrivada, Nothing)
            ElseIf value And tmp Is Nothing Then
                ' Setting True on a NULL flag stores False, not True.
                SetColumnValue(Columns.EscolaPrivada, False)
            End If
        End Set
    End Property

    <XmlAttribute("Niss")> _
    Public Property Niss() As String
        Get
            Return GetColumnValue(Of String)(Columns.Niss)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Niss, value)
        End Set
    End Property

    <XmlAttribute("NumCGA")> _
    Public Property NumCGA() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumCGA)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NumCGA, value)
        End Set
    End Property

    <XmlAttribute("CodigoEscola")> _
    Public Property CodigoEscola() As Integer
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoEscola)
            If tmp Is Nothing Then
                Return 0
            Else
                Return CType(tmp, Integer)
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.CodigoEscola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CodigoEscolaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoEscola) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoEscola)
            If Not value Then
                SetColumnValue(Columns.CodigoEscola, Nothing)
            ElseIf value And tmp Is Nothing Then
                SetColumnValue(Columns.CodigoEscola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("ImprimeFreguesiaNosMapas")> _
    Public Property ImprimeFreguesiaNosMapas() As Boolean
        Get
            Dim tmp = GetColumnValue(Of Nullable(Of Boolean))(Columns.ImprimeFreguesiaNosMapas)
            If tmp Is Nothing Then
                Return False
            Else
                Return CType(tmp, Boolean)
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.ImprimeFreguesiaNosMapas, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ImprimeFreguesiaNosMapasHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Boolean))(Columns.ImprimeFreguesiaNosMapas) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim tmp = GetColumnValue(Of Nullable(Of Boolean))(Columns.ImprimeFreguesiaNosMapas)
            If Not value Then
                SetColumnValue(Columns.ImprimeFreguesiaNosMapas, Nothing)
            ElseIf value And tmp Is Nothing Then
                ' Right after this write, ImprimeFreguesiaNosMapas still returns False, but
                ' ImprimeFreguesiaNosMapasHasValue now returns True.
                SetColumnValue(Columns.ImprimeFreguesiaNosMapas, False)
            End If
        End Set
    End Property

    <XmlAttribute("LocalidadeImpressao")> _
    Public Property LocalidadeImpressao() As String
        Get
            Return GetColumnValue(Of String)(Columns.LocalidadeImpressao)
        End Get
        Set(ByVal value As String)
            ' LocalidadeImpressao is the last typed property. Like the other String columns, it
            ' has no HasValue companion.
            SetColumnValue(Columns.LocalidadeImpressao, value)
        End Set
    End Property

#Region "PrimaryKey Methods"

    ''' <summary>
    ''' Runs a new query on every call and returns the DistribuicaoCurricular rows whose Fk_Escola
    ''' equals this record's Pk_Escola. Nothing is cached between calls.
    ''' </summary>
    Public Function DistribuicaoCurricularRecords() As DistribuicaoCurricularCollection
        ' The filter uses Pk_Escola as it is when this method is called. Load runs the query at
        ' once and returns the filled collection, so later changes to either table show up only
        ' when this method is called again.
        Return New DistribuicaoCurricularCollection().Where(DistribuicaoCurricular.Columns.Fk_Escola, Pk_Escola).Load
    End Function

#End Region

#Region "ObjectDataSource support"


    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_EscolaMISI As Integer, _
				   varCodCliente As String, _
				   varFk_Dre As Integer, _
				   varFk_Cae As Integer, _
				   varMorada As String, _
				   varFk_CodigoPostal As Integer, _
				   varTelefone As String, _
				   varTelemovel As String, _
				   varFax As String, _
				   varEmail As String, _
				   varPortariaEscola As String, _
				   varDataPortaria As DateTime, _
				   varObsPortaria As String, _
				   varFk_Distrito As Integer, _
				   varFk_Concelho As Integer, _
				   varFk_Freguesia As Integer, _
				   varFk_OrgaoGestao As Integer, _
				   varNomeOrgaoGestao As String, _
				   varSexoOrgaoGestao As String, _
				   varFk_ServicosAdm As Integer, _
				   varNomeServicosAdm As String, _
				   varSexoServicosAdm As String, _
				   varNif As Integer, _
				   varNib As String, _
				   varFk_Natureza As Integer, _
				   varNumAlvara As String, _
				   varInicioActividade As DateTime, _
				   varNomeImpressao As String, _
				   varCreatedOn As DateTime, _
				   varCreatedBy As String, _
				   varModifiedOn As DateTime, _
				   varModifiedBy As String, _
				   varEscolaPrivada As Boolean, _
				   varNiss As String, _
				   varNumCGA As String, _
				   varCodigoEscola As Integer, _
				   varImprimeFreguesiaNosMapas As Boolean, _
				   varLocalidadeImpressao As String)
	
        ' The new item has defaults applied and is marked new, so Save inserts a row whose key the
        ' database assigns. Every column is then assigned from the parameters, so nullable
        ' integer, date and boolean columns receive the passed value, never NULL.
        Dim item As New Escola()

        ' The 38 parameters follow the schema order with PK_Escola left out. Counting from 1,
        ' parameter n maps to Schema.Columns(n): varFk_EscolaMISI is index 1 and
        ' varLocalidadeImpressao is index 38.
        item.Fk_EscolaMISI = varFk_EscolaMISI
        item.CodCliente = varCodCliente
        item.Fk_Dre = varFk_Dre
        item.Fk_Cae = varFk_Cae
        item.Morada = varMorada
        item.Fk_CodigoPostal = varFk_CodigoPostal
        item.Telefone = varTelefone
        item.Telemovel = varTelemovel
        item.Fax = varFax
        item.Email = varEmail
        item.PortariaEscola = varPortariaEscola
        ' A caller with no date to give might pass New DateTime(1900, 1, 1). That stores the date
        ' as a value: reading the row back gives the same date that NULL would, but
        ' DataPortariaHasValue is True.
        item.DataPortaria = varDataPortaria
        item.ObsPortaria = varObsPortaria
        item.Fk_Distrito = varFk_Distrito
        item.Fk_Concelho = varFk_Concelho
        item.Fk_Freguesia = varFk_Freguesia
        item.Fk_OrgaoGestao = varFk_OrgaoGestao
        item.NomeOrgaoGestao = varNomeOrgaoGestao
        item.SexoOrgaoGestao = varSexoOrgaoGestao
        item.Fk_ServicosAdm = varFk_ServicosAdm
        item.NomeServicosAdm = varNomeServicosAdm
        item.SexoServicosAdm = varSexoServicosAdm
        item.Nif = varNif
        item.Nib = varNib
        item.Fk_Natureza = varFk_Natureza
        item.NumAlvara = varNumAlvara
        item.InicioActividade = varInicioActividade
        item.NomeImpressao = varNomeImpressao
        ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are taken from the caller; this method
        ' does not fill them itself.
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Boolean parameters follow the same rule. varEscolaPrivada = False stores False, and
        ' after the insert EscolaPrivadaHasValue reports True.
        item.EscolaPrivada = varEscolaPrivada
        item.Niss = varNiss
        item.NumCGA = varNumCGA
        item.CodigoEscola = varCodigoEscola
        item.ImprimeFreguesiaNosMapas = varImprimeFreguesiaNosMapas
        ' After this assignment, every column except PK_Escola has been set from a parameter. No
        ' default from the constructor is left on any of the 38 assigned columns.
        item.LocalidadeImpressao = varLocalidadeImpressao

        ' Outside a web request HttpContext.Current is Nothing, so the name comes from the
        ' thread's principal instead. Either way, that name is passed to Save as the acting user.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_Escola As Integer, _
                            ByVal varFk_EscolaMISI As Integer, _
				   varCodCliente As String, _
				   varFk_Dre As Integer, _
				   varFk_Cae As Integer, _
				   varMorada As String, _
				   varFk_CodigoPostal As Integer, _
				   varTelefone As String, _
				   varTelemovel As String, _
				   varFax As String, _
				   varEmail As String, _
				   varPortariaEscola As String, _
				   varDataPortaria As DateTime, _
				   varObsPortaria As String, _
				   varFk_Distrito As Integer, _
				   varFk_Concelho As Integer, _
				   varFk_Freguesia As Integer, _
				   varFk_OrgaoGestao As Integer, _
				   varNomeOrgaoGestao As String, _
				   varSexoOrgaoGestao As String, _
				   varFk_ServicosAdm As Integer, _
				   varNomeServicosAdm As String, _
				   varSexoServicosAdm As String, _
				   varNif As Integer, _
				   varNib As String, _
				   varFk_Natureza As Integer, _
				   varNumAlvara As String, _
				   varInicioActividade As DateTime, _
				   varNomeImpressao As String, _
				   varCreatedOn As DateTime, _
				   varCreatedBy As String, _
				   varModifiedOn As DateTime, _
				   varModifiedBy As String, _
				   varEscolaPrivada As Boolean, _
				   varNiss As String, _
				   varNumCGA As String, _
				   varCodigoEscola As Integer, _
				   varImprimeFreguesiaNosMapas As Boolean, _
				   varLocalidadeImpressao As String)
	
        ' New Escola() marks the item as new, which is why IsNew is set to False before Save. With
        ' the flag still True, Save would insert another row instead of updating the row with key
        ' varPk_Escola.
        Dim item As New Escola()

        ' The row to update is identified only by this key.
        item.Pk_Escola = varPk_Escola
        ' Every column is overwritten from the parameters, including the audit columns. The row is
        ' not loaded first, so whatever the caller passes (Nothing, 0, False or 1 January 1900)
        ' replaces what was stored.
        item.Fk_EscolaMISI = varFk_EscolaMISI
        ' The parameter list is Insert's with varPk_Escola added first, so the 39 parameters line
        ' up with Schema.Columns indexes 0 to 38.
        item.CodCliente = varCodCliente
        item.Fk_Dre = varFk_Dre
        item.Fk_Cae = varFk_Cae
        item.Morada = varMorada
        item.Fk_CodigoPostal = varFk_CodigoPostal
        item.Telefone = varTelefone
        item.Telemovel = varTelemovel
        item.Fax = varFax
        item.Email = varEmail
        item.PortariaEscola = varPortariaEscola
        ' These assignments give every nullable date, integer and boolean column a non-NULL value.
        ' A column that held NULL before this Update holds the passed value afterwards, for
        ' example 0 for an integer.
        item.DataPortaria = varDataPortaria
        item.ObsPortaria = varObsPortaria
        item.Fk_Distrito = varFk_Distrito
        item.Fk_Concelho = varFk_Concelho
        item.Fk_Freguesia = varFk_Freguesia
        item.Fk_OrgaoGestao = varFk_OrgaoGestao
        item.NomeOrgaoGestao = varNomeOrgaoGestao
        item.SexoOrgaoGestao = varSexoOrgaoGestao
        item.Fk_ServicosAdm = varFk_ServicosAdm
        item.NomeServicosAdm = varNomeServicosAdm
        item.SexoServicosAdm = varSexoServicosAdm
        item.Nif = varNif
        item.Nib = varNib
        item.Fk_Natureza = varFk_Natureza
        item.NumAlvara = varNumAlvara
        item.InicioActividade = varInicioActividade
        item.NomeImpressao = varNomeImpressao
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.EscolaPrivada = varEscolaPrivada
        item.Niss = varNiss
        item.NumCGA = varNumCGA
        item.CodigoEscola = varCodigoEscola
        item.ImprimeFreguesiaNosMapas = varImprimeFreguesiaNosMapas
        ' After this line, all 39 columns of the item hold values taken from the parameters, and
        ' none is left at a constructor default.
        item.LocalidadeImpressao = varLocalidadeImpressao
        ' Save chooses between insert and update from this flag, so it has to be set before the
        ' Save calls below.
        item.IsNew = False
        ' Uses the same choice of user name as Insert.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Columns Accessors"
    ''' <summary>
    ''' Positional accessors. Each index is the column's position in GetTableSchema; for example,
    ''' index 23 is NIF, the 24th column added. Inserting or reordering a column there shifts every
    ''' index that follows it.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is the primary key, PK_Escola.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaMISIColumn() As TableSchema.TableColumn
        Get
            ' Each accessor goes through Schema, so reading one before any Escola has been
            ' constructed still builds and registers the schema first.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property CodClienteColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DreColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_CaeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property MoradaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_CodigoPostalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property FaxColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property PortariaEscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property DataPortariaColumn() As TableSchema.TableColumn
        Get
            ' Example: DataPortaria is the 13th column added, so its accessor uses index 12.
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property ObsPortariaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistritoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ConcelhoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_FreguesiaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OrgaoGestaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property NomeOrgaoGestaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property SexoOrgaoGestaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ServicosAdmColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property NomeServicosAdmColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(21)
        End Get
    End Property

    Public Shared ReadOnly Property SexoServicosAdmColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(22)
        End Get
    End Property

    Public Shared ReadOnly Property NifColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(23)
        End Get
    End Property

    Public Shared ReadOnly Property NibColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(24)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_NaturezaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(25)
        End Get
    End Property

    Public Shared ReadOnly Property NumAlvaraColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(26)
        End Get
    End Property

    Public Shared ReadOnly Property InicioActividadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(27)
        End Get
    End Property

    Public Shared ReadOnly Property NomeImpressaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(28)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Indexes 29 to 32 are CreatedOn, CreatedBy, ModifiedOn and ModifiedBy, in the order
            ' GetTableSchema adds them.
            Return Schema.Columns(29)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(30)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(31)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(32)
        End Get
    End Property

    Public Shared ReadOnly Property EscolaPrivadaColumn() As TableSchema.TableColumn
        Get
            ' EscolaPrivada at index 33 and ImprimeFreguesiaNosMapas at index 37 are the two
            ' Boolean columns.
            Return Schema.Columns(33)
        End Get
    End Property

    Public Shared ReadOnly Property NissColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(34)
        End Get
    End Property

    Public Shared ReadOnly Property NumCGAColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(35)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoEscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(36)
        End Get
    End Property

    Public Shared ReadOnly Property ImprimeFreguesiaNosMapasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(37)
        End Get
    End Property

    Public Shared ReadOnly Property LocalidadeImpressaoColumn() As TableSchema.TableColumn
        Get
            ' Index 38 is the last of the 39 columns.
            Return Schema.Columns(38)
        End Get
    End Property
#End Region

    Public Sub SetPKValues()
    End Sub

    ''' <summary>
    ''' Saves only this row. Related DistribuicaoCurricular records are not saved by this method.
    ''' </summary>
    Public Sub DeepSave()
        ' Calls Save with no user name, unlike Insert and Update, which pass the current identity
        ' name.
        Save()
    End Sub
End Class
#End Region
End Namespace
