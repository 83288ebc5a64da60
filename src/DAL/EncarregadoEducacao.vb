Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Active record for one row of dbo.D_EncarregadoEducacao. Nullable integer, boolean and date
''' columns are exposed as non-nullable properties that return a fixed default when the column is
''' NULL. Each has a companion HasValue property that tells NULL apart from that default and can set
''' the column to NULL.
''' </summary>
<Serializable()> _
Public Class EncarregadoEducacao
    Inherits ActiveRecord(Of EncarregadoEducacao)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' New record with the class's own defaults applied. The schema is built first because defaults
    ''' and later saves work from the column list.
    ''' </summary>
    Public Sub New()
        ' On the first construction in the process this builds and registers the table definition.
        ' On every later construction GetTableSchema finds IsSchemaInitialized set and returns at
        ' once, so the cost is paid once.
        SetSQLProps()
        ' SetDefaults belongs to the ActiveRecord base. Running it before MarkNew means the
        ' defaulted column values are already in place when the instance is flagged for insertion.
        InitSetDefaults()
        ' MarkNew flags the instance as not yet stored, so a later Save on it inserts. Update in
        ' this class reverses that flag by setting IsNew to False before it saves.
        MarkNew()
    End Sub

    ''' <summary>
    ''' New record that skips SetDefaults. Database defaults are forced only when
    ''' useDatabaseDefaults is True. With False, no defaults of either kind are applied.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' Every constructor opens with this call, so the column list from GetTableSchema exists
        ' before any column value is forced, loaded or set.
        SetSQLProps()
        ' This test is the only difference from the parameterless constructor. True forces
        ' database-side defaults through ForceDefaults, while False runs no default step of any
        ' kind before MarkNew.
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        ' The record is marked new in both branches, so a Save on it inserts whatever values the
        ' branch above did or did not fill in.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Single place where the defaults step is invoked for the constructors that use it.
    ''' </summary>
    Private Sub InitSetDefaults()
        ' Called from New(), New(keyID) and New(columnName, columnValue). New(useDatabaseDefaults)
        ' is the one constructor that never reaches SetDefaults.
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key. Defaults are applied before the load, so a column the
    ''' load does not fill keeps its default.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        ' The schema has to exist before LoadByKey, because the key lookup uses the primary key
        ' column that GetTableSchema declares.
        SetSQLProps()
        InitSetDefaults()
        ' LoadByKey reads the row whose PK_EncarregadoEducacao equals keyID. Unlike New(), this
        ' constructor does not call MarkNew.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching one column to a value. columnName should be one of the Columns
    ''' constants so it matches the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        ' These are the same first two steps as New(keyID). Only the way the row is chosen
        ' differs.
        SetSQLProps()
        InitSetDefaults()
        ' LoadByParam builds its condition from columnName and columnValue. Passing Columns.Nif,
        ' for example, sends "NIF", the exact spelling declared in GetTableSchema.
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"


    ''' <summary>
    ''' Schema setup shared by every constructor and by Schema. It does real work only the first
    ''' time, because GetTableSchema checks IsSchemaInitialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        ' The once-only guard lives in GetTableSchema, so SetSQLProps can be called from every
        ' constructor and from Schema without declaring the columns twice.
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Lazily builds the schema on first access, so static callers such as CreateQuery and the
    ''' typed column accessors work even before any instance has been created.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' BaseSchema stays Nothing only until the first GetTableSchema run assigns it after
            ' the column declarations.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            ' Returns the single shared table object, so every instance and every static accessor
            ' of this class works from the same column collection.
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Declares every column of D_EncarregadoEducacao once per process. The order of the Add calls
    ''' below fixes the indices used by the typed column accessors.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        ' Skips the whole declaration once the schema exists, so repeated constructor calls do not
        ' rebuild it or register it with the provider again.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_EncarregadoEducacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The column collection starts empty, and each column is appended in declaration
            ' order.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' With SchemaName set to "dbo", queries built from this table definition refer to
            ' dbo.D_EncarregadoEducacao.
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EncarregadoEducacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Primary key. AutoIncrement is True, so the database assigns it on insert and Insert
            ' never sets it. Update depends on the caller passing an existing value.
            colvarPk_EncarregadoEducacao.ColumnName = "PK_EncarregadoEducacao"
            ' The key is Int32, so row keys can go up to 2,147,483,647.
            colvarPk_EncarregadoEducacao.DataType = DbType.Int32
            ' MaxLength stays 0 on every non-text column in this method. Only the AnsiString
            ' columns carry a length.
            colvarPk_EncarregadoEducacao.MaxLength = 0
            colvarPk_EncarregadoEducacao.AutoIncrement = True
            colvarPk_EncarregadoEducacao.IsNullable = False
            ' This is the only column in this method marked as primary key. New(keyID) and
            ' LoadByKey match keyID against it.
            colvarPk_EncarregadoEducacao.IsPrimaryKey = True
            colvarPk_EncarregadoEducacao.IsForeignKey = False
            colvarPk_EncarregadoEducacao.IsReadOnly = False
            schema.Columns.Add(colvarPk_EncarregadoEducacao)

            ' Tipo goes in at index 1. It is a nullable Int32, like every integer column after the
            ' key.
            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.Int32
            colvarTipo.MaxLength = 0
            ' From this column on, AutoIncrement is False throughout, so every non-key value comes
            ' from the caller through the property setters rather than from the database.
            colvarTipo.AutoIncrement = False
            colvarTipo.IsNullable = True
            colvarTipo.IsPrimaryKey = False
            colvarTipo.IsForeignKey = False
            colvarTipo.IsReadOnly = False
            schema.Columns.Add(colvarTipo)

            ' Nome is index 2, the first text column, and pairs with the Columns.Nome constant
            ' "Nome".
            Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNome.ColumnName = "Nome"
            ' AnsiString columns are non-Unicode text. MaxLength gives the longest value the
            ' column holds, for example 255 for Nome, 32 for DocIdent and 10 for Sexo.
            colvarNome.DataType = DbType.AnsiString
            colvarNome.MaxLength = 255
            colvarNome.AutoIncrement = False
            colvarNome.IsNullable = True
            colvarNome.IsPrimaryKey = False
            colvarNome.IsForeignKey = False
            colvarNome.IsReadOnly = False
            schema.Columns.Add(colvarNome)

            ' Residencia, index 3, has the same 255-character AnsiString shape as Nome.
            ' Residencia2 at index 25 is a second column of that shape.
            Dim colvarResidencia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarResidencia.ColumnName = "Residencia"
            colvarResidencia.DataType = DbType.AnsiString
            colvarResidencia.MaxLength = 255
            colvarResidencia.AutoIncrement = False
            colvarResidencia.IsNullable = True
            colvarResidencia.IsPrimaryKey = False
            colvarResidencia.IsForeignKey = False
            colvarResidencia.IsReadOnly = False
            schema.Columns.Add(colvarResidencia)

            ' FK_CodigoPostal is index 4. Its schema name keeps the upper-case "FK_" prefix, while
            ' the property and the XML attribute are spelled Fk_CodigoPostal.
            Dim colvarFk_CodigoPostal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_CodigoPostal.ColumnName = "FK_CodigoPostal"
            colvarFk_CodigoPostal.DataType = DbType.Int32
            colvarFk_CodigoPostal.MaxLength = 0
            colvarFk_CodigoPostal.AutoIncrement = False
            colvarFk_CodigoPostal.IsNullable = True
            colvarFk_CodigoPostal.IsPrimaryKey = False
            ' IsForeignKey is False here and on every other FK_ column, so this table definition
            ' records no link to another table, and nothing in this class checks the stored number
            ' against one.
            colvarFk_CodigoPostal.IsForeignKey = False
            colvarFk_CodigoPostal.IsReadOnly = False
            schema.Columns.Add(colvarFk_CodigoPostal)

            ' Telefone, index 5, is text of up to 50 characters, as are Telemovel at index 6 and
            ' Fax at index 7.
            Dim colvarTelefone As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTelefone.ColumnName = "Telefone"
            colvarTelefone.DataType = DbType.AnsiString
            ' 50 is the character limit for each of the three phone-style columns.
            colvarTelefone.MaxLength = 50
            colvarTelefone.AutoIncrement = False
            colvarTelefone.IsNullable = True
            colvarTelefone.IsPrimaryKey = False
            colvarTelefone.IsForeignKey = False
            colvarTelefone.IsReadOnly = False
            schema.Columns.Add(colvarTelefone)

            Dim colvarTelemovel As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTelemovel.ColumnName = "Telemovel"
            colvarTelemovel.DataType = DbType.AnsiString
            colvarTelemovel.MaxLength = 50
            colvarTelemovel.AutoIncrement = False
            colvarTelemovel.IsNullable = True
            colvarTelemovel.IsPrimaryKey = False
            colvarTelemovel.IsForeignKey = False
            colvarTelemovel.IsReadOnly = False
            schema.Columns.Add(colvarTelemovel)

            Dim colvarFax As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFax.ColumnName = "Fax"
            colvarFax.DataType = DbType.AnsiString
            colvarFax.MaxLength = 50
            colvarFax.AutoIncrement = False
            colvarFax.IsNullable = True
            colvarFax.IsPrimaryKey = False
            colvarFax.IsForeignKey = False
            colvarFax.IsReadOnly = False
            schema.Columns.Add(colvarFax)

            ' Email is index 8. Its 255-character limit is separate from EmailInstitucional, which
            ' allows 500.
            Dim colvarEmail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEmail.ColumnName = "Email"
            colvarEmail.DataType = DbType.AnsiString
            colvarEmail.MaxLength = 255
            colvarEmail.AutoIncrement = False
            colvarEmail.IsNullable = True
            colvarEmail.IsPrimaryKey = False
            colvarEmail.IsForeignKey = False
            colvarEmail.IsReadOnly = False
            schema.Columns.Add(colvarEmail)

            ' NIF is index 9. Its schema name is all upper case, unlike the Nif property and the
            ' Niss column.
            Dim colvarNif As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NIF is stored as Int32, not text, so any value must fit between -2,147,483,648 and
            ' 2,147,483,647. Leading zeros are not kept.
            colvarNif.ColumnName = "NIF"
            colvarNif.DataType = DbType.Int32
            colvarNif.MaxLength = 0
            colvarNif.AutoIncrement = False
            colvarNif.IsNullable = True
            colvarNif.IsPrimaryKey = False
            colvarNif.IsForeignKey = False
            colvarNif.IsReadOnly = False
            schema.Columns.Add(colvarNif)

            ' FK_Nacionalidade is index 10, and FK_Naturalidade follows at index 11.
            Dim colvarFk_Nacionalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Nacionalidade.ColumnName = "FK_Nacionalidade"
            colvarFk_Nacionalidade.DataType = DbType.Int32
            colvarFk_Nacionalidade.MaxLength = 0
            colvarFk_Nacionalidade.AutoIncrement = False
            colvarFk_Nacionalidade.IsNullable = True
            colvarFk_Nacionalidade.IsPrimaryKey = False
            colvarFk_Nacionalidade.IsForeignKey = False
            colvarFk_Nacionalidade.IsReadOnly = False
            schema.Columns.Add(colvarFk_Nacionalidade)

            Dim colvarFk_Naturalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Naturalidade.ColumnName = "FK_Naturalidade"
            colvarFk_Naturalidade.DataType = DbType.Int32
            colvarFk_Naturalidade.MaxLength = 0
            colvarFk_Naturalidade.AutoIncrement = False
            colvarFk_Naturalidade.IsNullable = True
            colvarFk_Naturalidade.IsPrimaryKey = False
            colvarFk_Naturalidade.IsForeignKey = False
            colvarFk_Naturalidade.IsReadOnly = False
            schema.Columns.Add(colvarFk_Naturalidade)

            ' FK_Distrito (index 12), FK_Concelho (13) and FK_Freguesia (14) are declared one
            ' after another. FK_Provincia, FK_Municipio and FK_Comuna come later, at 22 to 24.
            Dim colvarFk_Distrito As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Distrito.ColumnName = "FK_Distrito"
            colvarFk_Distrito.DataType = DbType.Int32
            colvarFk_Distrito.MaxLength = 0
            colvarFk_Distrito.AutoIncrement = False
            colvarFk_Distrito.IsNullable = True
            colvarFk_Distrito.IsPrimaryKey = False
            colvarFk_Distrito.IsForeignKey = False
            colvarFk_Distrito.IsReadOnly = False
            schema.Columns.Add(colvarFk_Distrito)

            Dim colvarFk_Concelho As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Concelho.ColumnName = "FK_Concelho"
            colvarFk_Concelho.DataType = DbType.Int32
            colvarFk_Concelho.MaxLength = 0
            colvarFk_Concelho.AutoIncrement = False
            colvarFk_Concelho.IsNullable = True
            colvarFk_Concelho.IsPrimaryKey = False
            colvarFk_Concelho.IsForeignKey = False
            colvarFk_Concelho.IsReadOnly = False
            schema.Columns.Add(colvarFk_Concelho)

            Dim colvarFk_Freguesia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Freguesia.ColumnName = "FK_Freguesia"
            colvarFk_Freguesia.DataType = DbType.Int32
            colvarFk_Freguesia.MaxLength = 0
            colvarFk_Freguesia.AutoIncrement = False
            colvarFk_Freguesia.IsNullable = True
            colvarFk_Freguesia.IsPrimaryKey = False
            colvarFk_Freguesia.IsForeignKey = False
            colvarFk_Freguesia.IsReadOnly = False
            schema.Columns.Add(colvarFk_Freguesia)

            ' FK_FormacaoProfissional is index 15, followed by FK_Profissao at 16 and
            ' FK_SituacaoEmprego at 17, the last integer column before the audit block.
            Dim colvarFk_FormacaoProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_FormacaoProfissional.ColumnName = "FK_FormacaoProfissional"
            colvarFk_FormacaoProfissional.DataType = DbType.Int32
            colvarFk_FormacaoProfissional.MaxLength = 0
            colvarFk_FormacaoProfissional.AutoIncrement = False
            colvarFk_FormacaoProfissional.IsNullable = True
            colvarFk_FormacaoProfissional.IsPrimaryKey = False
            colvarFk_FormacaoProfissional.IsForeignKey = False
            colvarFk_FormacaoProfissional.IsReadOnly = False
            schema.Columns.Add(colvarFk_FormacaoProfissional)

            Dim colvarFk_Profissao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Profissao.ColumnName = "FK_Profissao"
            colvarFk_Profissao.DataType = DbType.Int32
            colvarFk_Profissao.MaxLength = 0
            colvarFk_Profissao.AutoIncrement = False
            colvarFk_Profissao.IsNullable = True
            colvarFk_Profissao.IsPrimaryKey = False
            colvarFk_Profissao.IsForeignKey = False
            colvarFk_Profissao.IsReadOnly = False
            schema.Columns.Add(colvarFk_Profissao)

            Dim colvarFk_SituacaoEmprego As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_SituacaoEmprego.ColumnName = "FK_SituacaoEmprego"
            colvarFk_SituacaoEmprego.DataType = DbType.Int32
            colvarFk_SituacaoEmprego.MaxLength = 0
            colvarFk_SituacaoEmprego.AutoIncrement = False
            colvarFk_SituacaoEmprego.IsNullable = True
            colvarFk_SituacaoEmprego.IsPrimaryKey = False
            colvarFk_SituacaoEmprego.IsForeignKey = False
            colvarFk_SituacaoEmprego.IsReadOnly = False
            schema.Columns.Add(colvarFk_SituacaoEmprego)

            ' The audit columns (CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) are ordinary
            ' nullable columns here. Insert and Update write whatever values the caller passes for
            ' them.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' CreatedOn, index 18, is the first of the three DateTime columns. ModifiedOn and
            ' DataNascimento are the others, and all three properties use the 1900-01-01 fallback
            ' for NULL.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)

            ' CreatedBy and ModifiedBy hold up to 100 characters each.
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 100
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)

            ' ModifiedOn is index 20, between CreatedBy and ModifiedBy.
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
            colvarModifiedBy.MaxLength = 100
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            ' FK_Provincia starts a second block of location keys after the audit columns, so its
            ' index is 22 rather than following FK_Freguesia.
            Dim colvarFk_Provincia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Provincia.ColumnName = "FK_Provincia"
            colvarFk_Provincia.DataType = DbType.Int32
            colvarFk_Provincia.MaxLength = 0
            colvarFk_Provincia.AutoIncrement = False
            colvarFk_Provincia.IsNullable = True
            colvarFk_Provincia.IsPrimaryKey = False
            colvarFk_Provincia.IsForeignKey = False
            colvarFk_Provincia.IsReadOnly = False
            schema.Columns.Add(colvarFk_Provincia)

            Dim colvarFk_Municipio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Municipio.ColumnName = "FK_Municipio"
            colvarFk_Municipio.DataType = DbType.Int32
            colvarFk_Municipio.MaxLength = 0
            colvarFk_Municipio.AutoIncrement = False
            colvarFk_Municipio.IsNullable = True
            colvarFk_Municipio.IsPrimaryKey = False
            colvarFk_Municipio.IsForeignKey = False
            colvarFk_Municipio.IsReadOnly = False
            schema.Columns.Add(colvarFk_Municipio)

            Dim colvarFk_Comuna As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Comuna.ColumnName = "FK_Comuna"
            colvarFk_Comuna.DataType = DbType.Int32
            colvarFk_Comuna.MaxLength = 0
            colvarFk_Comuna.AutoIncrement = False
            colvarFk_Comuna.IsNullable = True
            colvarFk_Comuna.IsPrimaryKey = False
            colvarFk_Comuna.IsForeignKey = False
            colvarFk_Comuna.IsReadOnly = False
            schema.Columns.Add(colvarFk_Comuna)

            ' Residencia2 is index 25, with the same 255-character limit as Residencia.
            Dim colvarResidencia2 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarResidencia2.ColumnName = "Residencia2"
            colvarResidencia2.DataType = DbType.AnsiString
            colvarResidencia2.MaxLength = 255
            colvarResidencia2.AutoIncrement = False
            colvarResidencia2.IsNullable = True
            colvarResidencia2.IsPrimaryKey = False
            colvarResidencia2.IsForeignKey = False
            colvarResidencia2.IsReadOnly = False
            schema.Columns.Add(colvarResidencia2)

            ' DocIdent is index 26 and holds at most 32 characters of text, so leading zeros and
            ' letters are kept as given.
            Dim colvarDocIdent As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDocIdent.ColumnName = "DocIdent"
            colvarDocIdent.DataType = DbType.AnsiString
            colvarDocIdent.MaxLength = 32
            colvarDocIdent.AutoIncrement = False
            colvarDocIdent.IsNullable = True
            colvarDocIdent.IsPrimaryKey = False
            colvarDocIdent.IsForeignKey = False
            colvarDocIdent.IsReadOnly = False
            schema.Columns.Add(colvarDocIdent)

            ' DataNascimento is index 27, the last DateTime column.
            Dim colvarDataNascimento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataNascimento.ColumnName = "DataNascimento"
            colvarDataNascimento.DataType = DbType.DateTime
            colvarDataNascimento.MaxLength = 0
            colvarDataNascimento.AutoIncrement = False
            colvarDataNascimento.IsNullable = True
            colvarDataNascimento.IsPrimaryKey = False
            colvarDataNascimento.IsForeignKey = False
            colvarDataNascimento.IsReadOnly = False
            schema.Columns.Add(colvarDataNascimento)

            ' TipoDocumentoIdentificacao is index 28, a nullable integer stored separately from
            ' the DocIdent text.
            Dim colvarTipoDocumentoIdentificacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoDocumentoIdentificacao.ColumnName = "TipoDocumentoIdentificacao"
            colvarTipoDocumentoIdentificacao.DataType = DbType.Int32
            colvarTipoDocumentoIdentificacao.MaxLength = 0
            colvarTipoDocumentoIdentificacao.AutoIncrement = False
            colvarTipoDocumentoIdentificacao.IsNullable = True
            colvarTipoDocumentoIdentificacao.IsPrimaryKey = False
            colvarTipoDocumentoIdentificacao.IsForeignKey = False
            colvarTipoDocumentoIdentificacao.IsReadOnly = False
            schema.Columns.Add(colvarTipoDocumentoIdentificacao)

            ' Sexo, index 29, is free text of up to 10 characters. No set of allowed values is
            ' declared here.
            Dim colvarSexo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSexo.ColumnName = "Sexo"
            colvarSexo.DataType = DbType.AnsiString
            colvarSexo.MaxLength = 10
            colvarSexo.AutoIncrement = False
            colvarSexo.IsNullable = True
            colvarSexo.IsPrimaryKey = False
            colvarSexo.IsForeignKey = False
            colvarSexo.IsReadOnly = False
            schema.Columns.Add(colvarSexo)

            ' EmailInstitucional is index 30.
            Dim colvarEmailInstitucional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEmailInstitucional.ColumnName = "EmailInstitucional"
            colvarEmailInstitucional.DataType = DbType.AnsiString
            colvarEmailInstitucional.MaxLength = 500
            colvarEmailInstitucional.AutoIncrement = False
            colvarEmailInstitucional.IsNullable = True
            colvarEmailInstitucional.IsPrimaryKey = False
            colvarEmailInstitucional.IsForeignKey = False
            colvarEmailInstitucional.IsReadOnly = False
            schema.Columns.Add(colvarEmailInstitucional)

            ' Niss (index 31) and Sns (index 32) are 50-character text columns, unlike NIF, which
            ' is numeric.
            Dim colvarNiss As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNiss.ColumnName = "Niss"
            colvarNiss.DataType = DbType.AnsiString
            colvarNiss.MaxLength = 50
            colvarNiss.AutoIncrement = False
            colvarNiss.IsNullable = True
            colvarNiss.IsPrimaryKey = False
            colvarNiss.IsForeignKey = False
            colvarNiss.IsReadOnly = False
            schema.Columns.Add(colvarNiss)

            Dim colvarSns As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSns.ColumnName = "Sns"
            colvarSns.DataType = DbType.AnsiString
            colvarSns.MaxLength = 50
            colvarSns.AutoIncrement = False
            colvarSns.IsNullable = True
            colvarSns.IsPrimaryKey = False
            colvarSns.IsForeignKey = False
            colvarSns.IsReadOnly = False
            schema.Columns.Add(colvarSns)

            ' IgnoraSincronizacao is index 33 and the only Boolean column in the table.
            Dim colvarIgnoraSincronizacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIgnoraSincronizacao.ColumnName = "IgnoraSincronizacao"
            ' Nullable boolean. Through the IgnoraSincronizacao property, NULL reads as False.
            colvarIgnoraSincronizacao.DataType = DbType.Boolean
            colvarIgnoraSincronizacao.MaxLength = 0
            colvarIgnoraSincronizacao.AutoIncrement = False
            colvarIgnoraSincronizacao.IsNullable = True
            colvarIgnoraSincronizacao.IsPrimaryKey = False
            colvarIgnoraSincronizacao.IsForeignKey = False
            colvarIgnoraSincronizacao.IsReadOnly = False
            schema.Columns.Add(colvarIgnoraSincronizacao)

            ' CodigoEnquadramento, index 34, holds up to 100 characters.
            Dim colvarCodigoEnquadramento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigoEnquadramento.ColumnName = "CodigoEnquadramento"
            colvarCodigoEnquadramento.DataType = DbType.AnsiString
            colvarCodigoEnquadramento.MaxLength = 100
            colvarCodigoEnquadramento.AutoIncrement = False
            colvarCodigoEnquadramento.IsNullable = True
            colvarCodigoEnquadramento.IsPrimaryKey = False
            colvarCodigoEnquadramento.IsForeignKey = False
            colvarCodigoEnquadramento.IsReadOnly = False
            schema.Columns.Add(colvarCodigoEnquadramento)

            ' PlataformaConsentimento is index 35.
            Dim colvarPlataformaConsentimento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPlataformaConsentimento.ColumnName = "PlataformaConsentimento"
            colvarPlataformaConsentimento.DataType = DbType.AnsiString
            ' The longest text column in the table, at 2000 characters. EmailInstitucional allows
            ' 500.
            colvarPlataformaConsentimento.MaxLength = 2000
            colvarPlataformaConsentimento.AutoIncrement = False
            colvarPlataformaConsentimento.IsNullable = True
            colvarPlataformaConsentimento.IsPrimaryKey = False
            colvarPlataformaConsentimento.IsForeignKey = False
            colvarPlataformaConsentimento.IsReadOnly = False
            schema.Columns.Add(colvarPlataformaConsentimento)

            ' FK_PaisEmissorDoc, index 36, is the last Add call. It is declared here and has a
            ' property, but Insert and Update take no argument for it.
            Dim colvarFk_PaisEmissorDoc As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_PaisEmissorDoc.ColumnName = "FK_PaisEmissorDoc"
            colvarFk_PaisEmissorDoc.DataType = DbType.Int32
            colvarFk_PaisEmissorDoc.MaxLength = 0
            colvarFk_PaisEmissorDoc.AutoIncrement = False
            colvarFk_PaisEmissorDoc.IsNullable = True
            colvarFk_PaisEmissorDoc.IsPrimaryKey = False
            colvarFk_PaisEmissorDoc.IsForeignKey = False
            colvarFk_PaisEmissorDoc.IsReadOnly = False
            schema.Columns.Add(colvarFk_PaisEmissorDoc)

            ' BaseSchema is assigned before the provider registration, so Schema returns this
            ' table even if registration fails afterwards.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_EncarregadoEducacao", schema)
        End If
    End Sub

    ''' <summary>
    ''' Each call returns a fresh Query over this table's schema, so conditions added by one caller
    ''' do not carry over to another.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        ' Schema is used rather than BaseSchema, so a query created before any instance exists
        ' still triggers the table declaration first.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key column is NOT NULL, so it is read as a plain Integer, with no nullable fallback and
    ''' no HasValue companion.
    ''' </summary>
    <XmlAttribute("Pk_EncarregadoEducacao")> _
    Public Property Pk_EncarregadoEducacao() As Integer
        Get
            ' The key property reads an Integer directly. On an instance made by New() and not yet
            ' saved, the database has not assigned this AutoIncrement value.
            Return GetColumnValue(Of Integer)(Columns.Pk_EncarregadoEducacao)
        End Get
        Set(ByVal value As Integer)
            ' Update uses this setter to choose the target row. Insert never calls it.
            SetColumnValue(Columns.Pk_EncarregadoEducacao, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL Tipo reads as 0, so this getter cannot tell NULL from a stored 0. Use TipoHasValue
    ''' for that.
    ''' </summary>
    <XmlAttribute("Tipo")> _
    Public Property Tipo() As Integer
        Get
            ' The two-argument If returns the Integer? value when it holds one and 0 otherwise.
            ' Example: a stored 7 gives 7, and a NULL gives 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Tipo), 0)
        End Get
        Set(ByVal value As Integer)
            ' The Integer setter stores a value on every call, so it can turn a NULL Tipo into 0
            ' but never back into NULL.
            SetColumnValue(Columns.Tipo, value)
        End Set
    End Property

    ''' <summary>
    ''' True when the Tipo column holds any value, including 0, and False only when it is NULL.
    ''' Excluded from XML serialization, so the serialized form carries the defaulted value only.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TipoHasValue() As Boolean
        Get
            ' The nullable read is compared to Nothing, so a stored 0 yields True even though Tipo
            ' also returns 0 for NULL.
            If GetColumnValue(Of Integer?)(Columns.Tipo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setter rules shared by every HasValue property. False sets the column to NULL. True
            ' on a NULL column stores the type's default (0, False or 1900-01-01). True on a
            ' column that already has a value leaves that value unchanged.
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Tipo)
            If Not value Then
                ' Passing Nothing to SetColumnValue is how NULL is written. Among the members
                ' here, only this setter writes Nothing to Tipo.
                SetColumnValue(Columns.Tipo, Nothing)
            ElseIf value And Not temp.HasValue Then
                ' Reached only when value is True and the column is NULL. And does not
                ' short-circuit, but value is already True on this branch, so the test reduces to
                ' Not temp.HasValue. Example: a column holding 5 set to True skips this line and
                ' keeps 5.
                SetColumnValue(Columns.Tipo, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns have no defaulting: a NULL column reads as Nothing, not an empty string.
    ''' </summary>
    <XmlAttribute("Nome")> _
    Public Property Nome() As String
        Get
            Return GetColumnValue(Of String)(Columns.Nome)
        End Get
        Set(ByVal value As String)
            ' The setter accepts any string, including Nothing, and does not check the
            ' 255-character limit declared in the schema.
            SetColumnValue(Columns.Nome, value)
        End Set
    End Property

    ''' <summary>
    ''' Same text pattern as Nome: no defaulting on read and no length check on write.
    ''' </summary>
    <XmlAttribute("Residencia")> _
    Public Property Residencia() As String
        Get
            Return GetColumnValue(Of String)(Columns.Residencia)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Residencia, value)
        End Set
    End Property

    ''' <summary>
    ''' FK_CodigoPostal follows the same NULL-to-0 rule. A 0 read here may mean either no postal
    ''' code or a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_CodigoPostal")> _
    Public Property Fk_CodigoPostal() As Integer
        Get
            ' Example: a loaded row with FK_CodigoPostal NULL reads 0 here while
            ' Fk_CodigoPostalHasValue reads False. A row storing 0 also reads 0, but with HasValue
            ' True.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_CodigoPostal, value)
        End Set
    End Property

    ''' <summary>
    ''' Because the HasValue flag is left out of XML, a NULL FK_CodigoPostal is serialized as
    ''' Fk_CodigoPostal="0". Reading that back through the setter stores 0 rather than NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_CodigoPostalHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' temp is read before the branch so that the True case can tell whether the column
            ' already holds a value.
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal)
            If Not value Then
                ' Among the members shown, only this setter can put NULL back into
                ' FK_CodigoPostal. Insert, Update and the Fk_CodigoPostal setter all store a
                ' number.
                SetColumnValue(Columns.Fk_CodigoPostal, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_CodigoPostal, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Telefone")> _
    Public Property Telefone() As String
        Get
            ' Telefone, Telemovel and Fax are plain strings with no format rule applied in this
            ' class.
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
            ' The setter passes the address through unchanged. No e-mail format is checked here.
            Return GetColumnValue(Of String)(Columns.Email)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email, value)
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0. Check NifHasValue before treating 0 as a real value.
    ''' </summary>
    <XmlAttribute("Nif")> _
    Public Property Nif() As Integer
        Get
            ' Example: a stored NIF of 123456789 reads back as 123456789, and a NULL reads as 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Nif), 0)
        End Get
        Set(ByVal value As Integer)
            ' The parameter is an Integer, so a NIF held as text must be converted by the caller
            ' before it can be assigned.
            SetColumnValue(Columns.Nif, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NifHasValue() As Boolean
        Get
            ' True for any stored NIF, including 0. False only for NULL.
            If GetColumnValue(Of Integer?)(Columns.Nif) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Nif)
            If Not value Then
                SetColumnValue(Columns.Nif, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Nif, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Nacionalidade")> _
    Public Property Fk_Nacionalidade() As Integer
        Get
            ' NULL reads as 0 here, and Fk_NacionalidadeHasValue tells it apart from a stored 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Nacionalidade), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Nacionalidade, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_NacionalidadeHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Nacionalidade) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Nacionalidade)
            If Not value Then
                ' This clears only FK_Nacionalidade. FK_Naturalidade has its own companion and is
                ' unaffected.
                SetColumnValue(Columns.Fk_Nacionalidade, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Nacionalidade, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Naturalidade")> _
    Public Property Fk_Naturalidade() As Integer
        Get
            ' Fk_Naturalidade follows the same NULL-to-0 read as Fk_Nacionalidade but is an
            ' independent column.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Naturalidade), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Naturalidade, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_NaturalidadeHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Naturalidade) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Naturalidade)
            If Not value Then
                SetColumnValue(Columns.Fk_Naturalidade, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Naturalidade, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Distrito")> _
    Public Property Fk_Distrito() As Integer
        Get
            ' Nothing in this class checks that Fk_Distrito, Fk_Concelho and Fk_Freguesia agree
            ' with one another. Each value is stored as given.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Distrito), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Distrito, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_DistritoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Distrito) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Distrito)
            If Not value Then
                SetColumnValue(Columns.Fk_Distrito, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Distrito, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Concelho")> _
    Public Property Fk_Concelho() As Integer
        Get
            ' Example: after Fk_ConcelhoHasValue is set to False, this getter returns 0 and the
            ' column holds NULL.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Concelho), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Concelho, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ConcelhoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Concelho) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Concelho)
            If Not value Then
                SetColumnValue(Columns.Fk_Concelho, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Concelho, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Freguesia")> _
    Public Property Fk_Freguesia() As Integer
        Get
            ' Fk_Freguesia reads 0 for NULL, as do the other location keys.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Freguesia), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Freguesia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_FreguesiaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Freguesia) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Freguesia)
            If Not value Then
                SetColumnValue(Columns.Fk_Freguesia, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Freguesia, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_FormacaoProfissional")> _
    Public Property Fk_FormacaoProfissional() As Integer
        Get
            ' NULL reads as 0, and Fk_FormacaoProfissionalHasValue separates that from a stored 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_FormacaoProfissional), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_FormacaoProfissional, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_FormacaoProfissionalHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_FormacaoProfissional) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_FormacaoProfissional)
            If Not value Then
                SetColumnValue(Columns.Fk_FormacaoProfissional, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_FormacaoProfissional, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Profissao")> _
    Public Property Fk_Profissao() As Integer
        Get
            ' Same NULL-to-0 read as the other integer columns.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Profissao), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Profissao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfissaoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Profissao) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Profissao)
            If Not value Then
                SetColumnValue(Columns.Fk_Profissao, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Profissao, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_SituacaoEmprego")> _
    Public Property Fk_SituacaoEmprego() As Integer
        Get
            ' Fk_SituacaoEmprego reads 0 for NULL. Check Fk_SituacaoEmpregoHasValue before
            ' treating 0 as a stored code.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_SituacaoEmprego), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_SituacaoEmprego, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_SituacaoEmpregoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_SituacaoEmprego) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_SituacaoEmprego)
            If Not value Then
                SetColumnValue(Columns.Fk_SituacaoEmprego, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_SituacaoEmprego, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL CreatedOn reads as 1 January 1900. That date stands for "no value", so a real
    ''' 1900-01-01 cannot be told apart from NULL without CreatedOnHasValue.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            ' The three-argument If evaluates only the chosen branch, so temp.Value is read only
            ' when temp holds a date.
            Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
        End Get
        Set(ByVal value As DateTime)
            ' The value is passed through unchanged. The setter does not apply the 1900-01-01
            ' rule, so an assigned 1900-01-01 is stored as a real date.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            ' Example: a stored 1900-01-01 gives True here and a NULL gives False, although
            ' CreatedOn returns the same date for both.
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting CreatedOnHasValue to True on a NULL column stores 1900-01-01, the same value
            ' the getter uses for NULL.
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' CreatedBy is plain text with no fallback, so NULL reads as Nothing.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' ModifiedOn uses the same 1900-01-01 fallback as CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            ' Example: NULL reads as 1900-01-01 at midnight, and a stored value is returned as
            ' read.
            Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
        End Get
        Set(ByVal value As DateTime)
            ' Like the CreatedOn setter, this stores any DateTime as given.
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
        Set(ByVal value As Boolean)
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
                ' This uses the same 1900-01-01 placeholder as the CreatedOnHasValue setter.
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            ' ModifiedBy reads Nothing for NULL, like CreatedBy.
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    <XmlAttribute("Fk_Provincia")> _
    Public Property Fk_Provincia() As Integer
        Get
            ' Fk_Provincia, Fk_Municipio and Fk_Comuna belong to the second block of location
            ' columns and read 0 for NULL.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Provincia), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Provincia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProvinciaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Provincia) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Provincia)
            If Not value Then
                SetColumnValue(Columns.Fk_Provincia, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Provincia, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Municipio")> _
    Public Property Fk_Municipio() As Integer
        Get
            ' Example: setting Fk_Municipio to 0 stores 0, after which Fk_MunicipioHasValue reads
            ' True.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Municipio), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Municipio, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MunicipioHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Municipio) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Municipio)
            If Not value Then
                SetColumnValue(Columns.Fk_Municipio, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Municipio, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Comuna")> _
    Public Property Fk_Comuna() As Integer
        Get
            ' No link between Fk_Comuna and Fk_Municipio is checked here.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Comuna), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Comuna, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ComunaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Comuna) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Comuna)
            If Not value Then
                SetColumnValue(Columns.Fk_Comuna, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_Comuna, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Residencia2")> _
    Public Property Residencia2() As String
        Get
            ' Residencia2 is stored independently of Residencia. Setting one leaves the other as
            ' it was.
            Return GetColumnValue(Of String)(Columns.Residencia2)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Residencia2, value)
        End Set
    End Property

    <XmlAttribute("DocIdent")> _
    Public Property DocIdent() As String
        Get
            ' DocIdent is text, so any leading zeros are kept exactly as assigned.
            Return GetColumnValue(Of String)(Columns.DocIdent)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DocIdent, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL birth date reads as 1900-01-01. Date arithmetic such as an age calculation on an
    ''' unfilled record therefore uses that date unless DataNascimentoHasValue is checked first.
    ''' </summary>
    <XmlAttribute("DataNascimento")> _
    Public Property DataNascimento() As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNascimento)
            ' Example: with a NULL birth date, Today.Year - DataNascimento.Year evaluates to
            ' Today.Year - 1900.
            Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
        End Get
        Set(ByVal value As DateTime)
            ' Assigning a date here makes DataNascimentoHasValue True, even when that date is
            ' 1900-01-01.
            SetColumnValue(Columns.DataNascimento, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataNascimentoHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.DataNascimento) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting DataNascimentoHasValue to True on a NULL column stores 1900-01-01. Setting
            ' it to False clears the date to NULL.
            Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNascimento)
            If Not value Then
                SetColumnValue(Columns.DataNascimento, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.DataNascimento, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as 0, the same as every other nullable integer column.
    ''' </summary>
    <XmlAttribute("TipoDocumentoIdentificacao")> _
    Public Property TipoDocumentoIdentificacao() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.TipoDocumentoIdentificacao), 0)
        End Get
        Set(ByVal value As Integer)
            ' Assigning 0 stores 0, so TipoDocumentoIdentificacaoHasValue then reads True.
            SetColumnValue(Columns.TipoDocumentoIdentificacao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property TipoDocumentoIdentificacaoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.TipoDocumentoIdentificacao) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.TipoDocumentoIdentificacao)
            If Not value Then
                SetColumnValue(Columns.TipoDocumentoIdentificacao, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.TipoDocumentoIdentificacao, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Sexo")> _
    Public Property Sexo() As String
        Get
            ' Sexo returns the stored text as it is. No set of allowed values is checked.
            Return GetColumnValue(Of String)(Columns.Sexo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Sexo, value)
        End Set
    End Property

    <XmlAttribute("EmailInstitucional")> _
    Public Property EmailInstitucional() As String
        Get
            ' EmailInstitucional is a separate column from Email, with a 500-character limit
            ' instead of 255.
            Return GetColumnValue(Of String)(Columns.EmailInstitucional)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EmailInstitucional, value)
        End Set
    End Property

    <XmlAttribute("Niss")> _
    Public Property Niss() As String
        Get
            ' Niss and Sns are strings, unlike the numeric Nif, so non-digit characters and
            ' leading zeros survive a round trip.
            Return GetColumnValue(Of String)(Columns.Niss)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Niss, value)
        End Set
    End Property

    <XmlAttribute("Sns")> _
    Public Property Sns() As String
        Get
            Return GetColumnValue(Of String)(Columns.Sns)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Sns, value)
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as False, so an unset flag and an explicit False look the same here.
    ''' IgnoraSincronizacaoHasValue distinguishes them.
    ''' </summary>
    <XmlAttribute("IgnoraSincronizacao")> _
    Public Property IgnoraSincronizacao() As Boolean
        Get
            ' The two-argument If maps Nothing to False and passes True or False through
            ' unchanged.
            Return If(GetColumnValue(Of Boolean?)(Columns.IgnoraSincronizacao), False)
        End Get
        Set(ByVal value As Boolean)
            ' Assigning False stores False, after which IgnoraSincronizacaoHasValue reads True.
            SetColumnValue(Columns.IgnoraSincronizacao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IgnoraSincronizacaoHasValue() As Boolean
        Get
            ' This getter is the only way here to tell a NULL flag from a stored False.
            If GetColumnValue(Of Boolean?)(Columns.IgnoraSincronizacao) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting IgnoraSincronizacaoHasValue to True on a NULL column stores False, not True.
            ' Only the presence of a value changes, not the flag itself.
            Dim temp As Boolean? = GetColumnValue(Of Boolean?)(Columns.IgnoraSincronizacao)
            If Not value Then
                ' Writing Nothing returns the flag to NULL, which IgnoraSincronizacao then reads
                ' as False.
                SetColumnValue(Columns.IgnoraSincronizacao, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.IgnoraSincronizacao, False)
            End If
        End Set
    End Property

    <XmlAttribute("CodigoEnquadramento")> _
    Public Property CodigoEnquadramento() As String
        Get
            ' CodigoEnquadramento holds up to 100 characters and reads Nothing for NULL.
            Return GetColumnValue(Of String)(Columns.CodigoEnquadramento)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CodigoEnquadramento, value)
        End Set
    End Property

    <XmlAttribute("PlataformaConsentimento")> _
    Public Property PlataformaConsentimento() As String
        Get
            ' The schema declares up to 2000 characters for this column. The setter itself does
            ' not check length.
            Return GetColumnValue(Of String)(Columns.PlataformaConsentimento)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.PlataformaConsentimento, value)
        End Set
    End Property

    ''' <summary>
    ''' The last column in the schema. NULL reads as 0, and Fk_PaisEmissorDocHasValue distinguishes
    ''' NULL from a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_PaisEmissorDoc")> _
    Public Property Fk_PaisEmissorDoc() As Integer
        Get
            ' Example: a row with FK_PaisEmissorDoc NULL reads 0 here.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_PaisEmissorDoc), 0)
        End Get
        Set(ByVal value As Integer)
            ' Neither Insert nor Update assigns this property, so those paths never set the column
            ' from an argument. To store a value, set it on an instance and call Save.
            SetColumnValue(Columns.Fk_PaisEmissorDoc, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_PaisEmissorDocHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_PaisEmissorDoc) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The same HasValue setter rules: False sets the column to NULL, and True on NULL
            ' stores 0.
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_PaisEmissorDoc)
            If Not value Then
                SetColumnValue(Columns.Fk_PaisEmissorDoc, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_PaisEmissorDoc, 0)
            End If
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds a new record from scalar arguments and saves it as an insert. Pk_EncarregadoEducacao
    ''' is not assigned because the key column is AutoIncrement. Every Integer, Boolean and DateTime
    ''' argument goes through the non-nullable setters, so this path can never store NULL in those
    ''' columns. A 0 is stored as 0, False as False, and a date as that date. A caller needing NULL
    ''' has to build an instance and clear the matching HasValue property instead.
    ''' </summary>
    Public Shared Sub Insert(ByVal varTipo As Integer, ByVal varNome As String, ByVal varResidencia As String, ByVal varFk_CodigoPostal As Integer, ByVal varTelefone As String, ByVal varTelemovel As String, ByVal varFax As String, ByVal varEmail As String, ByVal varNif As Integer, ByVal varFk_Nacionalidade As Integer, ByVal varFk_Naturalidade As Integer, ByVal varFk_Distrito As Integer, ByVal varFk_Concelho As Integer, ByVal varFk_Freguesia As Integer, ByVal varFk_FormacaoProfissional As Integer, ByVal varFk_Profissao As Integer, ByVal varFk_SituacaoEmprego As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Provincia As Integer, ByVal varFk_Municipio As Integer, ByVal varFk_Comuna As Integer, ByVal varResidencia2 As String, ByVal varDocIdent As String, ByVal varDataNascimento As DateTime, ByVal varTipoDocumentoIdentificacao As Integer, ByVal varSexo As String, ByVal varEmailInstitucional As String, ByVal varNiss As String, ByVal varSns As String, ByVal varIgnoraSincronizacao As Boolean, ByVal varCodigoEnquadramento As String, ByVal varPlataformaConsentimento As String)
        ' New() runs SetSQLProps, SetDefaults and MarkNew, so the Save at the end of this method
        ' takes the insert path.
        Dim item As New EncarregadoEducacao()

        ' The assignments follow the schema order, with one property setter per argument.
        item.Tipo = varTipo

        item.Nome = varNome

        item.Residencia = varResidencia

        ' Example: varFk_CodigoPostal = 0 stores 0, so a later read of Fk_CodigoPostalHasValue
        ' gives True.
        item.Fk_CodigoPostal = varFk_CodigoPostal

        item.Telefone = varTelefone

        item.Telemovel = varTelemovel

        item.Fax = varFax

        item.Email = varEmail

        ' varNif goes through the Integer setter, so a NIF of 0 is stored as 0 rather than NULL.
        item.Nif = varNif

        item.Fk_Nacionalidade = varFk_Nacionalidade

        item.Fk_Naturalidade = varFk_Naturalidade

        item.Fk_Distrito = varFk_Distrito

        item.Fk_Concelho = varFk_Concelho

        item.Fk_Freguesia = varFk_Freguesia

        item.Fk_FormacaoProfissional = varFk_FormacaoProfissional

        item.Fk_Profissao = varFk_Profissao

        item.Fk_SituacaoEmprego = varFk_SituacaoEmprego

        ' In Visual Basic, passing Nothing for varCreatedOn yields DateTime.MinValue, and that
        ' value is assigned as given.
        item.CreatedOn = varCreatedOn

        ' The audit name arguments are assigned like any other column value.
        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_Provincia = varFk_Provincia

        item.Fk_Municipio = varFk_Municipio

        item.Fk_Comuna = varFk_Comuna

        item.Residencia2 = varResidencia2

        item.DocIdent = varDocIdent

        ' A caller with no birth date cannot store NULL through this path. Passing 1900-01-01
        ' reads back the same as NULL through DataNascimento, but DataNascimentoHasValue reads
        ' True.
        item.DataNascimento = varDataNascimento

        item.TipoDocumentoIdentificacao = varTipoDocumentoIdentificacao

        item.Sexo = varSexo

        item.EmailInstitucional = varEmailInstitucional

        item.Niss = varNiss

        item.Sns = varSns

        ' False is stored as False, so the flag is never NULL after this insert.
        item.IgnoraSincronizacao = varIgnoraSincronizacao

        item.CodigoEnquadramento = varCodigoEnquadramento

        ' This is the last argument. Fk_PaisEmissorDoc has no parameter, so it keeps whatever
        ' New() left in it.
        item.PlataformaConsentimento = varPlataformaConsentimento

        ' The save is attributed to the web request's user when there is an HTTP context.
        If System.Web.HttpContext.Current IsNot Nothing Then
            ' Identity.Name is the user name handed to the base class Save. Which name is used
            ' depends only on whether a web request is active.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            ' Outside a request, for example in a background thread or a service, the thread
            ' principal's name is used instead.
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes a guardian row without reading it first. The instance is built from the arguments
    ''' alone, so each column passed here is written with the argument's value. The existing content
    ''' of those columns is not merged. Integer, Boolean and DateTime arguments again never become
    ''' NULL through this path.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EncarregadoEducacao As Integer, ByVal varTipo As Integer, ByVal varNome As String, ByVal varResidencia As String, ByVal varFk_CodigoPostal As Integer, ByVal varTelefone As String, ByVal varTelemovel As String, ByVal varFax As String, ByVal varEmail As String, ByVal varNif As Integer, ByVal varFk_Nacionalidade As Integer, ByVal varFk_Naturalidade As Integer, ByVal varFk_Distrito As Integer, ByVal varFk_Concelho As Integer, ByVal varFk_Freguesia As Integer, ByVal varFk_FormacaoProfissional As Integer, ByVal varFk_Profissao As Integer, ByVal varFk_SituacaoEmprego As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Provincia As Integer, ByVal varFk_Municipio As Integer, ByVal varFk_Comuna As Integer, ByVal varResidencia2 As String, ByVal varDocIdent As String, ByVal varDataNascimento As DateTime, ByVal varTipoDocumentoIdentificacao As Integer, ByVal varSexo As String, ByVal varEmailInstitucional As String, ByVal varNiss As String, ByVal varSns As String, ByVal varIgnoraSincronizacao As Boolean, ByVal varCodigoEnquadramento As String, ByVal varPlataformaConsentimento As String)
        ' The parameterless constructor marks the instance as new. That mark is reversed before
        ' saving so that the row is updated rather than inserted.
        Dim item As New EncarregadoEducacao()

        ' The key identifies which existing row the update targets. It must be the PK of a row
        ' already in D_EncarregadoEducacao.
        item.Pk_EncarregadoEducacao = varPk_EncarregadoEducacao

        ' From here on, the assignments match Insert one for one, in the same column order.
        item.Tipo = varTipo

        item.Nome = varNome

        item.Residencia = varResidencia

        item.Fk_CodigoPostal = varFk_CodigoPostal

        item.Telefone = varTelefone

        item.Telemovel = varTelemovel

        item.Fax = varFax

        item.Email = varEmail

        ' Example: varNif = 0 writes 0 to NIF. This path cannot set NIF back to NULL.
        item.Nif = varNif

        item.Fk_Nacionalidade = varFk_Nacionalidade

        item.Fk_Naturalidade = varFk_Naturalidade

        item.Fk_Distrito = varFk_Distrito

        item.Fk_Concelho = varFk_Concelho

        item.Fk_Freguesia = varFk_Freguesia

        item.Fk_FormacaoProfissional = varFk_FormacaoProfissional

        item.Fk_Profissao = varFk_Profissao

        item.Fk_SituacaoEmprego = varFk_SituacaoEmprego

        ' CreatedOn and CreatedBy are assigned from the arguments like every other column. Nothing
        ' in this method keeps the values already in the row.
        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_Provincia = varFk_Provincia

        item.Fk_Municipio = varFk_Municipio

        item.Fk_Comuna = varFk_Comuna

        item.Residencia2 = varResidencia2

        item.DocIdent = varDocIdent

        ' varDataNascimento is stored as given, so a 1900-01-01 passed here becomes a real stored
        ' date.
        item.DataNascimento = varDataNascimento

        item.TipoDocumentoIdentificacao = varTipoDocumentoIdentificacao

        item.Sexo = varSexo

        item.EmailInstitucional = varEmailInstitucional

        item.Niss = varNiss

        item.Sns = varSns

        item.IgnoraSincronizacao = varIgnoraSincronizacao

        item.CodigoEnquadramento = varCodigoEnquadramento

        ' As in Insert, the method ends its assignments without touching Fk_PaisEmissorDoc.
        item.PlataformaConsentimento = varPlataformaConsentimento

        ' Clearing IsNew makes Save issue an update keyed on Pk_EncarregadoEducacao instead of an
        ' insert. This must come after the field assignments and before Save.
        item.IsNew = False

        ' The same user-name choice as in Insert: the HTTP user when inside a request, otherwise
        ' the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            ' Save now follows the update path because IsNew was cleared just above.
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            ' This is the same thread-principal fallback as in Insert.
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' The typed column accessors index Schema.Columns by position, so each index equals the order
    ''' of the schema.Columns.Add calls in GetTableSchema. Inserting, removing or reordering a
    ''' column there shifts every later index and silently points these properties at the wrong
    ''' column.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EncarregadoEducacaoColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is the first column added, the primary key.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is the Tipo column. Each accessor goes through Schema, so it works even
            ' before any instance exists.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
        Get
            ' Index 2 is Nome.
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property ResidenciaColumn() As TableSchema.TableColumn
        Get
            ' Index 3 is Residencia.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_CodigoPostalColumn() As TableSchema.TableColumn
        Get
            ' Index 4 matches the fifth Add call, FK_CodigoPostal.
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
        Get
            ' Indices 5, 6 and 7 are Telefone, Telemovel and Fax, in that order.
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property FaxColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
        Get
            ' Index 8 is Email. EmailInstitucional comes much later, at 30.
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property NifColumn() As TableSchema.TableColumn
        Get
            ' Index 9 returns the column whose schema name is "NIF".
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_NacionalidadeColumn() As TableSchema.TableColumn
        Get
            ' Indices 10 and 11 are FK_Nacionalidade and FK_Naturalidade.
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_NaturalidadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DistritoColumn() As TableSchema.TableColumn
        Get
            ' Index 12 is FK_Distrito, the first of the three location keys at 12 to 14.
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ConcelhoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_FreguesiaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_FormacaoProfissionalColumn() As TableSchema.TableColumn
        Get
            ' Index 15 is FK_FormacaoProfissional.
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfissaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SituacaoEmpregoColumn() As TableSchema.TableColumn
        Get
            ' Index 17 is the last integer column before the audit block at 18.
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Indices 18 to 21 are the audit columns, in the order CreatedOn, CreatedBy,
            ' ModifiedOn, ModifiedBy.
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(21)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProvinciaColumn() As TableSchema.TableColumn
        Get
            ' Index 22 is FK_Provincia, which begins the second location block that ends with
            ' FK_Comuna at 24.
            Return Schema.Columns(22)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MunicipioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(23)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ComunaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(24)
        End Get
    End Property

    Public Shared ReadOnly Property Residencia2Column() As TableSchema.TableColumn
        Get
            ' Index 25 is Residencia2, which does not sit next to Residencia at 3.
            Return Schema.Columns(25)
        End Get
    End Property

    Public Shared ReadOnly Property DocIdentColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(26)
        End Get
    End Property

    Public Shared ReadOnly Property DataNascimentoColumn() As TableSchema.TableColumn
        Get
            ' Index 27 is DataNascimento, the last DateTime column.
            Return Schema.Columns(27)
        End Get
    End Property

    Public Shared ReadOnly Property TipoDocumentoIdentificacaoColumn() As TableSchema.TableColumn
        Get
            ' Index 28 is TipoDocumentoIdentificacao.
            Return Schema.Columns(28)
        End Get
    End Property

    Public Shared ReadOnly Property SexoColumn() As TableSchema.TableColumn
        Get
            ' Index 29 is Sexo.
            Return Schema.Columns(29)
        End Get
    End Property

    Public Shared ReadOnly Property EmailInstitucionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(30)
        End Get
    End Property

    Public Shared ReadOnly Property NissColumn() As TableSchema.TableColumn
        Get
            ' Indices 31 and 32 are Niss and Sns.
            Return Schema.Columns(31)
        End Get
    End Property

    Public Shared ReadOnly Property SnsColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(32)
        End Get
    End Property

    Public Shared ReadOnly Property IgnoraSincronizacaoColumn() As TableSchema.TableColumn
        Get
            ' Index 33 is the only Boolean column.
            Return Schema.Columns(33)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoEnquadramentoColumn() As TableSchema.TableColumn
        Get
            ' Index 34 is CodigoEnquadramento.
            Return Schema.Columns(34)
        End Get
    End Property

    Public Shared ReadOnly Property PlataformaConsentimentoColumn() As TableSchema.TableColumn
        Get
            ' Index 35 is PlataformaConsentimento, the 2000-character column.
            Return Schema.Columns(35)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_PaisEmissorDocColumn() As TableSchema.TableColumn
        Get
            ' Fk_PaisEmissorDoc is the last column added, at index 36, so the schema holds 37
            ' columns (0 through 36). A new column appended after it would take index 37.
            Return Schema.Columns(36)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column-name constants used by every property accessor to read and write values. Each string
    ''' must match the ColumnName given in GetTableSchema character for character, including case
    ''' such as "NIF" and the "FK_" prefixes. If one drifts, the accessor for that column no longer
    ''' reaches the schema entry.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and x is that
        ''' member. The constants around it are Shared, so no instance of Columns is needed to use
        ''' them.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' The field is spelled Pk_, but the value is "PK_EncarregadoEducacao", the name the schema
        ''' declares. The property's XML attribute uses the Pk_ spelling instead.
        ''' </summary>
        Public Shared Pk_EncarregadoEducacao As String = "PK_EncarregadoEducacao"
        Public Shared Tipo As String = "Tipo"
        Public Shared Nome As String = "Nome"
        Public Shared Residencia As String = "Residencia"
        ''' <summary>
        ''' The XML attribute for this column is Fk_CodigoPostal, while this constant carries the
        ''' SQL name "FK_CodigoPostal".
        ''' </summary>
        Public Shared Fk_CodigoPostal As String = "FK_CodigoPostal"
        Public Shared Telefone As String = "Telefone"
        Public Shared Telemovel As String = "Telemovel"
        Public Shared Fax As String = "Fax"
        Public Shared Email As String = "Email"
        ''' <summary>
        ''' The field is Nif but the value is "NIF", the only column name that is fully upper case.
        ''' </summary>
        Public Shared Nif As String = "NIF"
        Public Shared Fk_Nacionalidade As String = "FK_Nacionalidade"
        Public Shared Fk_Naturalidade As String = "FK_Naturalidade"
        Public Shared Fk_Distrito As String = "FK_Distrito"
        Public Shared Fk_Concelho As String = "FK_Concelho"
        Public Shared Fk_Freguesia As String = "FK_Freguesia"
        Public Shared Fk_FormacaoProfissional As String = "FK_FormacaoProfissional"
        Public Shared Fk_Profissao As String = "FK_Profissao"
        Public Shared Fk_SituacaoEmprego As String = "FK_SituacaoEmprego"
        ''' <summary>
        ''' The four audit constants use the same spelling in field and value.
        ''' </summary>
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Fk_Provincia As String = "FK_Provincia"
        Public Shared Fk_Municipio As String = "FK_Municipio"
        Public Shared Fk_Comuna As String = "FK_Comuna"
        ''' <summary>
        ''' Residencia2 keeps its digit in both the field and the column name.
        ''' </summary>
        Public Shared Residencia2 As String = "Residencia2"
        Public Shared DocIdent As String = "DocIdent"
        Public Shared DataNascimento As String = "DataNascimento"
        Public Shared TipoDocumentoIdentificacao As String = "TipoDocumentoIdentificacao"
        Public Shared Sexo As String = "Sexo"
        Public Shared EmailInstitucional As String = "EmailInstitucional"
        Public Shared Niss As String = "Niss"
        Public Shared Sns As String = "Sns"
        ''' <summary>
        ''' IgnoraSincronizacao matches its column name exactly, with no prefix.
        ''' </summary>
        Public Shared IgnoraSincronizacao As String = "IgnoraSincronizacao"
        Public Shared CodigoEnquadramento As String = "CodigoEnquadramento"
        Public Shared PlataformaConsentimento As String = "PlataformaConsentimento"
        ''' <summary>
        ''' This is the last constant and matches the last Add call in GetTableSchema. A new column
        ''' needs a constant here as well as a schema entry, a property and a typed accessor.
        ''' </summary>
        Public Shared Fk_PaisEmissorDoc As String = "FK_PaisEmissorDoc"

    End Structure

#End Region
End Class
End Namespace
