Imports SubSonic
Imports System.Xml.Serialization

Namespace DALMiretec
'''<summary>
''' This is an ActiveRecord class which wraps the IDENT table.
'''</summary>
<Serializable()> _
Public Class Ident
    Inherits ActiveRecord(Of Ident)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' A new, unsaved row. SetSQLProps must run first so the schema exists before SetDefaults reads
    ''' it. MarkNew makes Save issue an INSERT.
    ''' </summary>
    Public Sub New()
        ' The first of three steps whose order matters: schema, then defaults, then the new flag.
        ' On every construction after the first, the call finds the schema already built and
        ' returns without building it again.
        SetSQLProps()
        ' Goes through the private wrapper rather than calling SetDefaults directly. The two
        ' loading constructors take the same path, so a new object and a loaded one start from the
        ' same defaults before any load.
        InitSetDefaults
        ' Insert builds its item with this constructor and never touches IsNew, so this flag is
        ' what sends Insert's Save down the INSERT path. Update clears the flag again to get an
        ' UPDATE.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Takes the database defaults (ForceDefaults) instead of the ones SetDefaults applies. Passing
    ''' False skips defaults altogether, so every column starts empty until it is set.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' The schema is built before the branch, so it exists whichever value useDatabaseDefaults
        ' has.
        SetSQLProps()
        ' This constructor never calls InitSetDefaults. True gives whatever ForceDefaults sets,
        ' and False gives nothing at all. The other three constructors all go through SetDefaults
        ' instead.
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        ' Both branches end here, so Save on an object from this constructor inserts, just as with
        ' the parameterless one. Numero still has to be assigned, because NUMERO is not
        ' auto-increment.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Kept as a separate step so the constructors that load a row still apply SetDefaults before
    ''' loading.
    ''' </summary>
    Private Sub InitSetDefaults()
        ' Called from three constructors: the parameterless one and the two that load. A change
        ' here alters the starting state of all three, but not of the Boolean constructor.
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key (NUMERO). No MarkNew here, so a later Save updates that
    ''' row. The defaults set first are replaced by whatever the load reads.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        ' LoadByKey needs the finished schema, where NUMERO is the single column flagged
        ' IsPrimaryKey, to know which column keyID is matched against. keyID is typed Object and
        ' reaches LoadByKey with no conversion in this class.
        SetSQLProps()
        InitSetDefaults
        ' If no row has this key, nothing here reports it; the object keeps the values SetDefaults
        ' gave it.
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row where the named column equals the value. The name must be one of the schema's
    ''' column names, such as a value from Columns.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        ' Same three-step order as the key constructor: schema, then defaults, then the load that
        ' overwrites them.
        SetSQLProps()
        InitSetDefaults
        ' If more than one row matches, this class does not pick among them; check the result
        ' before relying on it.
        LoadByParam(columnName,columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Every constructor calls this before touching column values. It builds and registers the
    ''' IDENT schema, which only happens once.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        ' This call is the whole body. Schema and the constructors go through SetSQLProps, so
        ' GetTableSchema can stay private while derived code can still trigger the build through
        ' this Protected member.
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' The lazy check lets static callers such as CreateQuery and the typed column getters work
    ''' before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' BaseSchema stays Nothing until GetTableSchema has finished adding every column.
            If BaseSchema Is Nothing Then
                ' Reached only while BaseSchema is still Nothing, for example when CreateQuery or
                ' a typed column getter runs before any Ident has been constructed.
                SetSQLProps()
            End If
            ' From here on, the same table object comes back on every call. The 80 typed column
            ' getters index into its Columns collection.
            Return BaseSchema
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list once per process. The order of the Add calls sets each column's
    ''' position, and the typed column getters rely on those positions.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' The guard makes every later call a no-op once the schema is in place. Column definition
        ' changes here only take effect in a fresh process.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("IDENT", TableType.Table, DataService.GetInstance("SubSonicProviderMiretec"))
            ' The collection must exist before any column is added.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' The table is addressed as dbo.IDENT when SQL is generated.
            schema.SchemaName = "dbo"
            'columns


            Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NUMERO is the only primary key and is not auto-increment. New rows get no number
            ' from the database, so the caller must set Numero before saving.
            colvarNumero.ColumnName = "NUMERO"
            ' Int32 matches the Integer type of the Numero property and of the varNumero parameter
            ' of Insert and Update.
            colvarNumero.DataType = DbType.Int32
            ' MaxLength 0 is used for every non-string column. Only AnsiString columns carry a
            ' real length.
            colvarNumero.MaxLength = 0
            ' Because AutoIncrement is false, Insert takes varNumero as a parameter and assigns
            ' it, rather than reading a generated number back after the save.
            colvarNumero.AutoIncrement = false
            ' Not nullable, so Numero is read as a plain Integer through GetColumnValue(Of
            ' Integer), with no HasValue companion and no fallback value.
            colvarNumero.IsNullable = false
            ' As the single IsPrimaryKey column, NUMERO is what the key constructor's LoadByKey
            ' matches keyID against.
            colvarNumero.IsPrimaryKey = true
            ' No column in this table is flagged IsForeignKey, which matches the empty ForeignKey
            ' Properties region further down.
            colvarNumero.IsForeignKey = false
            ' IsReadOnly is false on all 80 columns, and every property in the Props region has a
            ' setter to match.
            colvarNumero.IsReadOnly = false

            ' NUMERO is added first, which makes it index 0 for NumeroColumn.
            schema.Columns.Add(colvarNumero)

            ' NOME is the second Add, so it sits at index 1, which NomeColumn returns.
            Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' This string and Columns.Nome must be identical, because the Nome property finds its
            ' value by that name.
            colvarNome.ColumnName = "NOME"
            ' AnsiString maps to a non-Unicode character column. Longer values are not cut off
            ' here, so a length past MaxLength (100 for NOME) is left for the database to reject
            ' or truncate.
            colvarNome.DataType = DbType.AnsiString
            colvarNome.MaxLength = 100
            colvarNome.AutoIncrement = false
            ' Nullable, so a String property with no companion is enough. The nullable Int32
            ' columns further down need a HasValue property to separate NULL from 0.
            colvarNome.IsNullable = true
            colvarNome.IsPrimaryKey = false
            colvarNome.IsForeignKey = false
            colvarNome.IsReadOnly = false

            schema.Columns.Add(colvarNome)

            ' PAI is the third Add, index 2, and shares NOME's type and 100-character limit. MAE
            ' below repeats the same settings.
            Dim colvarPai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPai.ColumnName = "PAI"
            colvarPai.DataType = DbType.AnsiString
            colvarPai.MaxLength = 100
            colvarPai.AutoIncrement = false
            colvarPai.IsNullable = true
            colvarPai.IsPrimaryKey = false
            colvarPai.IsForeignKey = false
            colvarPai.IsReadOnly = false

            schema.Columns.Add(colvarPai)

            ' MAE, index 3, is defined exactly like PAI apart from its name.
            Dim colvarMae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarMae.ColumnName = "MAE"
            colvarMae.DataType = DbType.AnsiString
            colvarMae.MaxLength = 100
            colvarMae.AutoIncrement = false
            colvarMae.IsNullable = true
            colvarMae.IsPrimaryKey = false
            colvarMae.IsForeignKey = false
            colvarMae.IsReadOnly = false

            schema.Columns.Add(colvarMae)

            ' SEXO is the fifth Add, index 4, which SexoColumn returns.
            Dim colvarSexo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSexo.ColumnName = "SEXO"
            colvarSexo.DataType = DbType.AnsiString
            ' SEXO holds at most one character.
            colvarSexo.MaxLength = 1
            colvarSexo.AutoIncrement = false
            colvarSexo.IsNullable = true
            colvarSexo.IsPrimaryKey = false
            colvarSexo.IsForeignKey = false
            colvarSexo.IsReadOnly = false

            schema.Columns.Add(colvarSexo)

            ' NASCIMENTO is the first DateTime column. A nullable DateTime column gets a property
            ' that returns 1900-01-01 for NULL, plus a HasValue flag.
            Dim colvarNascimento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNascimento.ColumnName = "NASCIMENTO"
            colvarNascimento.DataType = DbType.DateTime
            colvarNascimento.MaxLength = 0
            colvarNascimento.AutoIncrement = false
            ' Nullable, which is why both Nascimento and NascimentoHasValue exist for this one
            ' column.
            colvarNascimento.IsNullable = true
            colvarNascimento.IsPrimaryKey = false
            colvarNascimento.IsForeignKey = false
            colvarNascimento.IsReadOnly = false

            schema.Columns.Add(colvarNascimento)

            ' BI is stored as Int32, so Bi is an Integer property. A value with leading zeros
            ' loses them, and a value containing letters cannot be held in this column.
            Dim colvarBi As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarBi.ColumnName = "BI"
            colvarBi.DataType = DbType.Int32
            colvarBi.MaxLength = 0
            colvarBi.AutoIncrement = false
            ' Nullable Int32: BI is the first column to get the Integer property plus HasValue
            ' pair.
            colvarBi.IsNullable = true
            colvarBi.IsPrimaryKey = false
            colvarBi.IsForeignKey = false
            colvarBi.IsReadOnly = false

            schema.Columns.Add(colvarBi)

            ' DATA_BI keeps its upper-case spelling in the database, while the property and its
            ' XML attribute are spelled Data_Bi.
            Dim colvarData_Bi As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarData_Bi.ColumnName = "DATA_BI"
            colvarData_Bi.DataType = DbType.DateTime
            colvarData_Bi.MaxLength = 0
            colvarData_Bi.AutoIncrement = false
            colvarData_Bi.IsNullable = true
            colvarData_Bi.IsPrimaryKey = false
            colvarData_Bi.IsForeignKey = false
            colvarData_Bi.IsReadOnly = false

            schema.Columns.Add(colvarData_Bi)

            ' RESIDENCIA, index 8, allows 255 characters. That is the widest string limit in the
            ' table, shared only with Observ.
            Dim colvarResidencia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarResidencia.ColumnName = "RESIDENCIA"
            colvarResidencia.DataType = DbType.AnsiString
            colvarResidencia.MaxLength = 255
            colvarResidencia.AutoIncrement = false
            colvarResidencia.IsNullable = true
            colvarResidencia.IsPrimaryKey = false
            colvarResidencia.IsForeignKey = false
            colvarResidencia.IsReadOnly = false

            schema.Columns.Add(colvarResidencia)

            ' The three phone columns differ in width: TELEFONE1 allows 20 characters, while
            ' TELEFONE2 and TELEFONE3 allow only 15.
            Dim colvarTELEFONE1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTELEFONE1.ColumnName = "TELEFONE1"
            colvarTELEFONE1.DataType = DbType.AnsiString
            colvarTELEFONE1.MaxLength = 20
            colvarTELEFONE1.AutoIncrement = false
            colvarTELEFONE1.IsNullable = true
            colvarTELEFONE1.IsPrimaryKey = false
            colvarTELEFONE1.IsForeignKey = false
            colvarTELEFONE1.IsReadOnly = false

            schema.Columns.Add(colvarTELEFONE1)

            Dim colvarTELEFONE2 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTELEFONE2.ColumnName = "TELEFONE2"
            colvarTELEFONE2.DataType = DbType.AnsiString
            colvarTELEFONE2.MaxLength = 15
            colvarTELEFONE2.AutoIncrement = false
            colvarTELEFONE2.IsNullable = true
            colvarTELEFONE2.IsPrimaryKey = false
            colvarTELEFONE2.IsForeignKey = false
            colvarTELEFONE2.IsReadOnly = false

            schema.Columns.Add(colvarTELEFONE2)

            Dim colvarTELEFONE3 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTELEFONE3.ColumnName = "TELEFONE3"
            colvarTELEFONE3.DataType = DbType.AnsiString
            colvarTELEFONE3.MaxLength = 15
            colvarTELEFONE3.AutoIncrement = false
            colvarTELEFONE3.IsNullable = true
            colvarTELEFONE3.IsPrimaryKey = false
            colvarTELEFONE3.IsForeignKey = false
            colvarTELEFONE3.IsReadOnly = false

            schema.Columns.Add(colvarTELEFONE3)

            ' FAX, index 12, has the same 15-character limit as TELEFONE2, TELEFONE3 and the three
            ' Telemovel columns.
            Dim colvarFax As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFax.ColumnName = "FAX"
            colvarFax.DataType = DbType.AnsiString
            colvarFax.MaxLength = 15
            colvarFax.AutoIncrement = false
            colvarFax.IsNullable = true
            colvarFax.IsPrimaryKey = false
            colvarFax.IsForeignKey = false
            colvarFax.IsReadOnly = false

            schema.Columns.Add(colvarFax)

            ' EMAIL allows 50 characters, the same as EMAIL_Pai and EMAIL_Mae later in the list.
            Dim colvarEmail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEmail.ColumnName = "EMAIL"
            colvarEmail.DataType = DbType.AnsiString
            colvarEmail.MaxLength = 50
            colvarEmail.AutoIncrement = false
            colvarEmail.IsNullable = true
            colvarEmail.IsPrimaryKey = false
            colvarEmail.IsForeignKey = false
            colvarEmail.IsReadOnly = false

            schema.Columns.Add(colvarEmail)

            ' Deslocado is the first Boolean column and the first column in the list to carry a
            ' DefaultSetting.
            Dim colvarDeslocado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The database name is mixed case ("Deslocado"), unlike the upper-case names earlier
            ' in the table. Columns.Deslocado must keep the same spelling.
            colvarDeslocado.ColumnName = "Deslocado"
            colvarDeslocado.DataType = DbType.Boolean
            colvarDeslocado.MaxLength = 0
            colvarDeslocado.AutoIncrement = false
            ' Not nullable, so the property reads it as a plain Boolean with no HasValue
            ' companion.
            colvarDeslocado.IsNullable = false
            colvarDeslocado.IsPrimaryKey = false
            colvarDeslocado.IsForeignKey = false
            colvarDeslocado.IsReadOnly = false
            ' The text is the database default expression as the server reports it, kept as a
            ' string. It is not the value SetDefaults writes.
            colvarDeslocado.DefaultSetting = "(0)"

            schema.Columns.Add(colvarDeslocado)

            ' Tempo_Percurso is index 15. Its mixed-case name must match Columns.Tempo_Percurso
            ' character for character.
            Dim colvarTempo_Percurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTempo_Percurso.ColumnName = "Tempo_Percurso"
            ' Int32 and nullable, so it gets the Integer property plus HasValue pair even though
            ' it declares a default.
            colvarTempo_Percurso.DataType = DbType.Int32
            colvarTempo_Percurso.MaxLength = 0
            colvarTempo_Percurso.AutoIncrement = false
            ' Nullable yet carries a database default of 0. A row inserted through this class
            ' still gets whatever Tempo_Percurso holds, not necessarily the default.
            colvarTempo_Percurso.IsNullable = true
            colvarTempo_Percurso.IsPrimaryKey = false
            colvarTempo_Percurso.IsForeignKey = false
            colvarTempo_Percurso.IsReadOnly = false
            colvarTempo_Percurso.DefaultSetting = "(0)"

            schema.Columns.Add(colvarTempo_Percurso)

            ' N_BENEF is upper case in the database, while the property and XML attribute are
            ' N_Benef. Columns.N_Benef carries the upper-case string.
            Dim colvarN_Benef As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarN_Benef.ColumnName = "N_BENEF"
            colvarN_Benef.DataType = DbType.AnsiString
            colvarN_Benef.MaxLength = 20
            colvarN_Benef.AutoIncrement = false
            colvarN_Benef.IsNullable = true
            colvarN_Benef.IsPrimaryKey = false
            colvarN_Benef.IsForeignKey = false
            colvarN_Benef.IsReadOnly = false

            schema.Columns.Add(colvarN_Benef)

            ' FOTOGRAFIA has the same definition as Deslocado: Boolean, not nullable, with default
            ' text (0).
            Dim colvarFotografia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFotografia.ColumnName = "FOTOGRAFIA"
            colvarFotografia.DataType = DbType.Boolean
            colvarFotografia.MaxLength = 0
            colvarFotografia.AutoIncrement = false
            colvarFotografia.IsNullable = false
            colvarFotografia.IsPrimaryKey = false
            colvarFotografia.IsForeignKey = false
            colvarFotografia.IsReadOnly = false
            colvarFotografia.DefaultSetting = "(0)"

            schema.Columns.Add(colvarFotografia)

            ' ID_Servico_Social, index 18, is the second nullable Int32 column with a (0) default,
            ' after Tempo_Percurso.
            Dim colvarId_Servico_Social As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Servico_Social.ColumnName = "ID_Servico_Social"
            colvarId_Servico_Social.DataType = DbType.Int32
            colvarId_Servico_Social.MaxLength = 0
            colvarId_Servico_Social.AutoIncrement = false
            colvarId_Servico_Social.IsNullable = true
            colvarId_Servico_Social.IsPrimaryKey = false
            colvarId_Servico_Social.IsForeignKey = false
            colvarId_Servico_Social.IsReadOnly = false
            ' This column and the other nullable integer columns with a "(0)" default differ from
            ' the nullable integer columns without one only in this setting. Reading is the same:
            ' NULL comes back as 0.
            colvarId_Servico_Social.DefaultSetting = "(0)"

            schema.Columns.Add(colvarId_Servico_Social)

            ' ID_Naturalidade has no DefaultSetting, unlike ID_Servico_Social just above. The
            ' generated property code is the same for both.
            Dim colvarId_Naturalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Naturalidade.ColumnName = "ID_Naturalidade"
            colvarId_Naturalidade.DataType = DbType.Int32
            colvarId_Naturalidade.MaxLength = 0
            colvarId_Naturalidade.AutoIncrement = false
            colvarId_Naturalidade.IsNullable = true
            colvarId_Naturalidade.IsPrimaryKey = false
            colvarId_Naturalidade.IsForeignKey = false
            colvarId_Naturalidade.IsReadOnly = false

            schema.Columns.Add(colvarId_Naturalidade)

            ' ID_Nacionalidade is index 20. The separate ID_Nacionalidade_Pai and
            ' ID_Nacionalidade_Mae columns come much later, at 45 and 46.
            Dim colvarId_Nacionalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Nacionalidade.ColumnName = "ID_Nacionalidade"
            colvarId_Nacionalidade.DataType = DbType.Int32
            colvarId_Nacionalidade.MaxLength = 0
            colvarId_Nacionalidade.AutoIncrement = false
            colvarId_Nacionalidade.IsNullable = true
            colvarId_Nacionalidade.IsPrimaryKey = false
            colvarId_Nacionalidade.IsForeignKey = false
            colvarId_Nacionalidade.IsReadOnly = false

            schema.Columns.Add(colvarId_Nacionalidade)

            ' ID_Codigo_Postal, index 21, is a nullable Int32 with no default.
            Dim colvarId_Codigo_Postal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Codigo_Postal.ColumnName = "ID_Codigo_Postal"
            colvarId_Codigo_Postal.DataType = DbType.Int32
            colvarId_Codigo_Postal.MaxLength = 0
            colvarId_Codigo_Postal.AutoIncrement = false
            colvarId_Codigo_Postal.IsNullable = true
            colvarId_Codigo_Postal.IsPrimaryKey = false
            colvarId_Codigo_Postal.IsForeignKey = false
            colvarId_Codigo_Postal.IsReadOnly = false

            schema.Columns.Add(colvarId_Codigo_Postal)

            Dim colvarCodigo_Deficiencia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The schema name uses a lower-case d. The Columns string must keep it.
            colvarCodigo_Deficiencia.ColumnName = "Codigo_deficiencia"
            ' Int32 with the (0) default, like the Codigo_Nivel and Codigo_Socio columns that
            ' follow it.
            colvarCodigo_Deficiencia.DataType = DbType.Int32
            colvarCodigo_Deficiencia.MaxLength = 0
            colvarCodigo_Deficiencia.AutoIncrement = false
            colvarCodigo_Deficiencia.IsNullable = true
            colvarCodigo_Deficiencia.IsPrimaryKey = false
            colvarCodigo_Deficiencia.IsForeignKey = false
            colvarCodigo_Deficiencia.IsReadOnly = false
            colvarCodigo_Deficiencia.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Deficiencia)

            Dim colvarCodigo_Transporte As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Lower-case "transporte", as in the database.
            colvarCodigo_Transporte.ColumnName = "Codigo_transporte"
            colvarCodigo_Transporte.DataType = DbType.Int32
            colvarCodigo_Transporte.MaxLength = 0
            colvarCodigo_Transporte.AutoIncrement = false
            colvarCodigo_Transporte.IsNullable = true
            colvarCodigo_Transporte.IsPrimaryKey = false
            colvarCodigo_Transporte.IsForeignKey = false
            colvarCodigo_Transporte.IsReadOnly = false
            colvarCodigo_Transporte.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Transporte)

            ' Codigo_Nivel_Pai and Codigo_Nivel_Mae, at indexes 24 and 25, are defined identically
            ' apart from their names.
            Dim colvarCodigo_Nivel_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Nivel_Pai.ColumnName = "Codigo_Nivel_Pai"
            colvarCodigo_Nivel_Pai.DataType = DbType.Int32
            colvarCodigo_Nivel_Pai.MaxLength = 0
            colvarCodigo_Nivel_Pai.AutoIncrement = false
            colvarCodigo_Nivel_Pai.IsNullable = true
            colvarCodigo_Nivel_Pai.IsPrimaryKey = false
            colvarCodigo_Nivel_Pai.IsForeignKey = false
            colvarCodigo_Nivel_Pai.IsReadOnly = false
            colvarCodigo_Nivel_Pai.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Nivel_Pai)

            Dim colvarCodigo_Nivel_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Nivel_Mae.ColumnName = "Codigo_Nivel_Mae"
            colvarCodigo_Nivel_Mae.DataType = DbType.Int32
            colvarCodigo_Nivel_Mae.MaxLength = 0
            colvarCodigo_Nivel_Mae.AutoIncrement = false
            colvarCodigo_Nivel_Mae.IsNullable = true
            colvarCodigo_Nivel_Mae.IsPrimaryKey = false
            colvarCodigo_Nivel_Mae.IsForeignKey = false
            colvarCodigo_Nivel_Mae.IsReadOnly = false
            colvarCodigo_Nivel_Mae.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Nivel_Mae)

            ' Codigo_Socio_Pai and Codigo_Socio_Mae, at 26 and 27, carry (0). The later
            ' Codigo_Socio_Pai_CNP1994 and Codigo_Socio_Mae_CNP1994 pair, at 68 and 69, carry no
            ' default.
            Dim colvarCodigo_Socio_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Socio_Pai.ColumnName = "Codigo_Socio_Pai"
            colvarCodigo_Socio_Pai.DataType = DbType.Int32
            colvarCodigo_Socio_Pai.MaxLength = 0
            colvarCodigo_Socio_Pai.AutoIncrement = false
            colvarCodigo_Socio_Pai.IsNullable = true
            colvarCodigo_Socio_Pai.IsPrimaryKey = false
            colvarCodigo_Socio_Pai.IsForeignKey = false
            colvarCodigo_Socio_Pai.IsReadOnly = false
            colvarCodigo_Socio_Pai.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Socio_Pai)

            Dim colvarCodigo_Socio_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Socio_Mae.ColumnName = "Codigo_Socio_Mae"
            colvarCodigo_Socio_Mae.DataType = DbType.Int32
            colvarCodigo_Socio_Mae.MaxLength = 0
            colvarCodigo_Socio_Mae.AutoIncrement = false
            colvarCodigo_Socio_Mae.IsNullable = true
            colvarCodigo_Socio_Mae.IsPrimaryKey = false
            colvarCodigo_Socio_Mae.IsForeignKey = false
            colvarCodigo_Socio_Mae.IsReadOnly = false
            colvarCodigo_Socio_Mae.DefaultSetting = "(0)"

            schema.Columns.Add(colvarCodigo_Socio_Mae)

            ' ID_Utilizador, index 28, has the (0) default, as does ID_Posto right after it.
            Dim colvarId_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Utilizador.ColumnName = "ID_Utilizador"
            colvarId_Utilizador.DataType = DbType.Int32
            colvarId_Utilizador.MaxLength = 0
            colvarId_Utilizador.AutoIncrement = false
            colvarId_Utilizador.IsNullable = true
            colvarId_Utilizador.IsPrimaryKey = false
            colvarId_Utilizador.IsForeignKey = false
            colvarId_Utilizador.IsReadOnly = false
            colvarId_Utilizador.DefaultSetting = "(0)"

            schema.Columns.Add(colvarId_Utilizador)

            ' ID_Posto, index 29, is the last (0)-default column in this run. The next
            ' DefaultSetting appears at Falecido_Pai.
            Dim colvarId_Posto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Posto.ColumnName = "ID_Posto"
            colvarId_Posto.DataType = DbType.Int32
            colvarId_Posto.MaxLength = 0
            colvarId_Posto.AutoIncrement = false
            colvarId_Posto.IsNullable = true
            colvarId_Posto.IsPrimaryKey = false
            colvarId_Posto.IsForeignKey = false
            colvarId_Posto.IsReadOnly = false
            colvarId_Posto.DefaultSetting = "(0)"

            schema.Columns.Add(colvarId_Posto)

            ' Data_Alt and Hora_Alt are separate DateTime columns. Neither is set automatically
            ' here; the caller must pass both.
            Dim colvarData_Alt As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Data_Alt is index 30. Its property returns 1900-01-01 for NULL, like NASCIMENTO's.
            colvarData_Alt.ColumnName = "Data_Alt"
            colvarData_Alt.DataType = DbType.DateTime
            colvarData_Alt.MaxLength = 0
            colvarData_Alt.AutoIncrement = false
            colvarData_Alt.IsNullable = true
            colvarData_Alt.IsPrimaryKey = false
            colvarData_Alt.IsForeignKey = false
            colvarData_Alt.IsReadOnly = false

            schema.Columns.Add(colvarData_Alt)

            Dim colvarHora_Alt As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Hora_Alt, index 31, is also DbType.DateTime, so a stored value carries both a date
            ' part and a time part.
            colvarHora_Alt.ColumnName = "Hora_Alt"
            colvarHora_Alt.DataType = DbType.DateTime
            colvarHora_Alt.MaxLength = 0
            colvarHora_Alt.AutoIncrement = false
            colvarHora_Alt.IsNullable = true
            colvarHora_Alt.IsPrimaryKey = false
            colvarHora_Alt.IsForeignKey = false
            colvarHora_Alt.IsReadOnly = false

            schema.Columns.Add(colvarHora_Alt)

            Dim colvarId_GrupoCultural As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_GrupoCultural, index 32, is a nullable Int32 without a default.
            colvarId_GrupoCultural.ColumnName = "ID_GrupoCultural"
            colvarId_GrupoCultural.DataType = DbType.Int32
            colvarId_GrupoCultural.MaxLength = 0
            colvarId_GrupoCultural.AutoIncrement = false
            colvarId_GrupoCultural.IsNullable = true
            colvarId_GrupoCultural.IsPrimaryKey = false
            colvarId_GrupoCultural.IsForeignKey = false
            colvarId_GrupoCultural.IsReadOnly = false

            schema.Columns.Add(colvarId_GrupoCultural)

            Dim colvarId_NaturalidadePais As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_NaturalidadePais, index 33, has no underscore before Pais. It is a different
            ' column from ID_Naturalidade_Pai at 51.
            colvarId_NaturalidadePais.ColumnName = "ID_NaturalidadePais"
            colvarId_NaturalidadePais.DataType = DbType.Int32
            colvarId_NaturalidadePais.MaxLength = 0
            colvarId_NaturalidadePais.AutoIncrement = false
            colvarId_NaturalidadePais.IsNullable = true
            colvarId_NaturalidadePais.IsPrimaryKey = false
            colvarId_NaturalidadePais.IsForeignKey = false
            colvarId_NaturalidadePais.IsReadOnly = false

            schema.Columns.Add(colvarId_NaturalidadePais)

            Dim colvarObserv As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Observ, index 34, shares the 255-character limit with RESIDENCIA.
            colvarObserv.ColumnName = "Observ"
            colvarObserv.DataType = DbType.AnsiString
            colvarObserv.MaxLength = 255
            colvarObserv.AutoIncrement = false
            colvarObserv.IsNullable = true
            colvarObserv.IsPrimaryKey = false
            colvarObserv.IsForeignKey = false
            colvarObserv.IsReadOnly = false

            schema.Columns.Add(colvarObserv)

            Dim colvarTelemovel As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Telemovel, index 35, holds up to 15 characters. Its Pai and Mae counterparts come at
            ' 59 and 60.
            colvarTelemovel.ColumnName = "Telemovel"
            colvarTelemovel.DataType = DbType.AnsiString
            colvarTelemovel.MaxLength = 15
            colvarTelemovel.AutoIncrement = false
            colvarTelemovel.IsNullable = true
            colvarTelemovel.IsPrimaryKey = false
            colvarTelemovel.IsForeignKey = false
            colvarTelemovel.IsReadOnly = false

            schema.Columns.Add(colvarTelemovel)

            Dim colvarId_Arquivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_Arquivo, index 36, is an Int32. NArquivoMorto at 62 is a separate string column.
            colvarId_Arquivo.ColumnName = "ID_Arquivo"
            colvarId_Arquivo.DataType = DbType.Int32
            colvarId_Arquivo.MaxLength = 0
            colvarId_Arquivo.AutoIncrement = false
            colvarId_Arquivo.IsNullable = true
            colvarId_Arquivo.IsPrimaryKey = false
            colvarId_Arquivo.IsForeignKey = false
            colvarId_Arquivo.IsReadOnly = false

            schema.Columns.Add(colvarId_Arquivo)

            Dim colvarCodigo_Prof_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Codigo_Prof_Pai and Codigo_Prof_Mae, at 37 and 38, are nullable Int32 columns with
            ' no default.
            colvarCodigo_Prof_Pai.ColumnName = "Codigo_Prof_Pai"
            colvarCodigo_Prof_Pai.DataType = DbType.Int32
            colvarCodigo_Prof_Pai.MaxLength = 0
            colvarCodigo_Prof_Pai.AutoIncrement = false
            colvarCodigo_Prof_Pai.IsNullable = true
            colvarCodigo_Prof_Pai.IsPrimaryKey = false
            colvarCodigo_Prof_Pai.IsForeignKey = false
            colvarCodigo_Prof_Pai.IsReadOnly = false

            schema.Columns.Add(colvarCodigo_Prof_Pai)

            Dim colvarCodigo_Prof_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Prof_Mae.ColumnName = "Codigo_Prof_Mae"
            colvarCodigo_Prof_Mae.DataType = DbType.Int32
            colvarCodigo_Prof_Mae.MaxLength = 0
            colvarCodigo_Prof_Mae.AutoIncrement = false
            colvarCodigo_Prof_Mae.IsNullable = true
            colvarCodigo_Prof_Mae.IsPrimaryKey = false
            colvarCodigo_Prof_Mae.IsForeignKey = false
            colvarCodigo_Prof_Mae.IsReadOnly = false

            schema.Columns.Add(colvarCodigo_Prof_Mae)

            Dim colvarPassaporte As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Passaporte, index 39, is a 20-character string. Its expiry is held in the separate
            ' Passaporte_Validade date column at 72.
            colvarPassaporte.ColumnName = "Passaporte"
            colvarPassaporte.DataType = DbType.AnsiString
            colvarPassaporte.MaxLength = 20
            colvarPassaporte.AutoIncrement = false
            colvarPassaporte.IsNullable = true
            colvarPassaporte.IsPrimaryKey = false
            colvarPassaporte.IsForeignKey = false
            colvarPassaporte.IsReadOnly = false

            schema.Columns.Add(colvarPassaporte)

            Dim colvarCedula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Cedula, index 40, also allows 20 characters.
            colvarCedula.ColumnName = "Cedula"
            colvarCedula.DataType = DbType.AnsiString
            colvarCedula.MaxLength = 20
            colvarCedula.AutoIncrement = false
            colvarCedula.IsNullable = true
            colvarCedula.IsPrimaryKey = false
            colvarCedula.IsForeignKey = false
            colvarCedula.IsReadOnly = false

            schema.Columns.Add(colvarCedula)

            Dim colvarNElementosAgregado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NElementosAgregado, index 41, is a nullable Int32, so NULL and 0 read the same
            ' through its property.
            colvarNElementosAgregado.ColumnName = "NElementosAgregado"
            colvarNElementosAgregado.DataType = DbType.Int32
            colvarNElementosAgregado.MaxLength = 0
            colvarNElementosAgregado.AutoIncrement = false
            colvarNElementosAgregado.IsNullable = true
            colvarNElementosAgregado.IsPrimaryKey = false
            colvarNElementosAgregado.IsForeignKey = false
            colvarNElementosAgregado.IsReadOnly = false

            schema.Columns.Add(colvarNElementosAgregado)

            Dim colvarNFiscal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NFiscal is an Int32, so it is bounded by the Int32 range and cannot keep leading
            ' zeros. NFiscalPAI and NFiscalMAE share both limits.
            colvarNFiscal.ColumnName = "NFiscal"
            colvarNFiscal.DataType = DbType.Int32
            colvarNFiscal.MaxLength = 0
            colvarNFiscal.AutoIncrement = false
            colvarNFiscal.IsNullable = true
            colvarNFiscal.IsPrimaryKey = false
            colvarNFiscal.IsForeignKey = false
            colvarNFiscal.IsReadOnly = false

            schema.Columns.Add(colvarNFiscal)

            Dim colvarNFiscalPAI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NFiscalPAI ends in upper-case PAI, and Columns.NFiscalPAI must spell it the same
            ' way.
            colvarNFiscalPAI.ColumnName = "NFiscalPAI"
            colvarNFiscalPAI.DataType = DbType.Int32
            colvarNFiscalPAI.MaxLength = 0
            colvarNFiscalPAI.AutoIncrement = false
            colvarNFiscalPAI.IsNullable = true
            colvarNFiscalPAI.IsPrimaryKey = false
            colvarNFiscalPAI.IsForeignKey = false
            colvarNFiscalPAI.IsReadOnly = false

            schema.Columns.Add(colvarNFiscalPAI)

            Dim colvarNFiscalMAE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNFiscalMAE.ColumnName = "NFiscalMAE"
            colvarNFiscalMAE.DataType = DbType.Int32
            colvarNFiscalMAE.MaxLength = 0
            colvarNFiscalMAE.AutoIncrement = false
            colvarNFiscalMAE.IsNullable = true
            colvarNFiscalMAE.IsPrimaryKey = false
            colvarNFiscalMAE.IsForeignKey = false
            colvarNFiscalMAE.IsReadOnly = false

            schema.Columns.Add(colvarNFiscalMAE)

            Dim colvarId_Nacionalidade_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_Nacionalidade_Pai and ID_Nacionalidade_Mae, at 45 and 46, are separate from
            ' ID_Nacionalidade at 20.
            colvarId_Nacionalidade_Pai.ColumnName = "ID_Nacionalidade_Pai"
            colvarId_Nacionalidade_Pai.DataType = DbType.Int32
            colvarId_Nacionalidade_Pai.MaxLength = 0
            colvarId_Nacionalidade_Pai.AutoIncrement = false
            colvarId_Nacionalidade_Pai.IsNullable = true
            colvarId_Nacionalidade_Pai.IsPrimaryKey = false
            colvarId_Nacionalidade_Pai.IsForeignKey = false
            colvarId_Nacionalidade_Pai.IsReadOnly = false

            schema.Columns.Add(colvarId_Nacionalidade_Pai)

            Dim colvarId_Nacionalidade_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Nacionalidade_Mae.ColumnName = "ID_Nacionalidade_Mae"
            colvarId_Nacionalidade_Mae.DataType = DbType.Int32
            colvarId_Nacionalidade_Mae.MaxLength = 0
            colvarId_Nacionalidade_Mae.AutoIncrement = false
            colvarId_Nacionalidade_Mae.IsNullable = true
            colvarId_Nacionalidade_Mae.IsPrimaryKey = false
            colvarId_Nacionalidade_Mae.IsForeignKey = false
            colvarId_Nacionalidade_Mae.IsReadOnly = false

            schema.Columns.Add(colvarId_Nacionalidade_Mae)

            Dim colvarId_Freguesia_Residencia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_Freguesia_Residencia, index 47, is an Int32 column, separate from the RESIDENCIA
            ' string at index 8.
            colvarId_Freguesia_Residencia.ColumnName = "ID_Freguesia_Residencia"
            colvarId_Freguesia_Residencia.DataType = DbType.Int32
            colvarId_Freguesia_Residencia.MaxLength = 0
            colvarId_Freguesia_Residencia.AutoIncrement = false
            colvarId_Freguesia_Residencia.IsNullable = true
            colvarId_Freguesia_Residencia.IsPrimaryKey = false
            colvarId_Freguesia_Residencia.IsForeignKey = false
            colvarId_Freguesia_Residencia.IsReadOnly = false

            schema.Columns.Add(colvarId_Freguesia_Residencia)

            Dim colvarId_SituacaoEmp_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_SituacaoEmp_Pai and ID_SituacaoEmp_Mae, at 48 and 49, are nullable Int32 columns
            ' with no default.
            colvarId_SituacaoEmp_Pai.ColumnName = "ID_SituacaoEmp_Pai"
            colvarId_SituacaoEmp_Pai.DataType = DbType.Int32
            colvarId_SituacaoEmp_Pai.MaxLength = 0
            colvarId_SituacaoEmp_Pai.AutoIncrement = false
            colvarId_SituacaoEmp_Pai.IsNullable = true
            colvarId_SituacaoEmp_Pai.IsPrimaryKey = false
            colvarId_SituacaoEmp_Pai.IsForeignKey = false
            colvarId_SituacaoEmp_Pai.IsReadOnly = false

            schema.Columns.Add(colvarId_SituacaoEmp_Pai)

            Dim colvarId_SituacaoEmp_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_SituacaoEmp_Mae.ColumnName = "ID_SituacaoEmp_Mae"
            colvarId_SituacaoEmp_Mae.DataType = DbType.Int32
            colvarId_SituacaoEmp_Mae.MaxLength = 0
            colvarId_SituacaoEmp_Mae.AutoIncrement = false
            colvarId_SituacaoEmp_Mae.IsNullable = true
            colvarId_SituacaoEmp_Mae.IsPrimaryKey = false
            colvarId_SituacaoEmp_Mae.IsForeignKey = false
            colvarId_SituacaoEmp_Mae.IsReadOnly = false

            schema.Columns.Add(colvarId_SituacaoEmp_Mae)

            Dim colvarId_Naturalidade_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' In this pair Mae is added before Pai (50 then 51), the reverse of the other Pai/Mae
            ' pairs. The typed column getters follow the same reversed order.
            colvarId_Naturalidade_Mae.ColumnName = "ID_Naturalidade_Mae"
            colvarId_Naturalidade_Mae.DataType = DbType.Int32
            colvarId_Naturalidade_Mae.MaxLength = 0
            colvarId_Naturalidade_Mae.AutoIncrement = false
            colvarId_Naturalidade_Mae.IsNullable = true
            colvarId_Naturalidade_Mae.IsPrimaryKey = false
            colvarId_Naturalidade_Mae.IsForeignKey = false
            colvarId_Naturalidade_Mae.IsReadOnly = false

            schema.Columns.Add(colvarId_Naturalidade_Mae)

            Dim colvarId_Naturalidade_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarId_Naturalidade_Pai.ColumnName = "ID_Naturalidade_Pai"
            colvarId_Naturalidade_Pai.DataType = DbType.Int32
            colvarId_Naturalidade_Pai.MaxLength = 0
            colvarId_Naturalidade_Pai.AutoIncrement = false
            colvarId_Naturalidade_Pai.IsNullable = true
            colvarId_Naturalidade_Pai.IsPrimaryKey = false
            colvarId_Naturalidade_Pai.IsForeignKey = false
            colvarId_Naturalidade_Pai.IsReadOnly = false

            schema.Columns.Add(colvarId_Naturalidade_Pai)

            Dim colvarFalecido_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Falecido_Pai, index 52, is Boolean and not nullable with a (0) default, like
            ' Deslocado and FOTOGRAFIA.
            colvarFalecido_Pai.ColumnName = "Falecido_Pai"
            colvarFalecido_Pai.DataType = DbType.Boolean
            colvarFalecido_Pai.MaxLength = 0
            colvarFalecido_Pai.AutoIncrement = false
            colvarFalecido_Pai.IsNullable = false
            colvarFalecido_Pai.IsPrimaryKey = false
            colvarFalecido_Pai.IsForeignKey = false
            colvarFalecido_Pai.IsReadOnly = false
            colvarFalecido_Pai.DefaultSetting = "(0)"

            schema.Columns.Add(colvarFalecido_Pai)

            Dim colvarFalecido_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFalecido_Mae.ColumnName = "Falecido_Mae"
            colvarFalecido_Mae.DataType = DbType.Boolean
            colvarFalecido_Mae.MaxLength = 0
            colvarFalecido_Mae.AutoIncrement = false
            colvarFalecido_Mae.IsNullable = false
            colvarFalecido_Mae.IsPrimaryKey = false
            colvarFalecido_Mae.IsForeignKey = false
            colvarFalecido_Mae.IsReadOnly = false
            colvarFalecido_Mae.DefaultSetting = "(0)"

            schema.Columns.Add(colvarFalecido_Mae)

            Dim colvarSubsidioEntidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' SubsidioEntidade, index 54, is an Int32, while SubsidioNumero at 55 is a
            ' 20-character string.
            colvarSubsidioEntidade.ColumnName = "SubsidioEntidade"
            colvarSubsidioEntidade.DataType = DbType.Int32
            colvarSubsidioEntidade.MaxLength = 0
            colvarSubsidioEntidade.AutoIncrement = false
            colvarSubsidioEntidade.IsNullable = true
            colvarSubsidioEntidade.IsPrimaryKey = false
            colvarSubsidioEntidade.IsForeignKey = false
            colvarSubsidioEntidade.IsReadOnly = false

            schema.Columns.Add(colvarSubsidioEntidade)

            Dim colvarSubsidioNumero As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSubsidioNumero.ColumnName = "SubsidioNumero"
            colvarSubsidioNumero.DataType = DbType.AnsiString
            colvarSubsidioNumero.MaxLength = 20
            colvarSubsidioNumero.AutoIncrement = false
            colvarSubsidioNumero.IsNullable = true
            colvarSubsidioNumero.IsPrimaryKey = false
            colvarSubsidioNumero.IsForeignKey = false
            colvarSubsidioNumero.IsReadOnly = false

            schema.Columns.Add(colvarSubsidioNumero)

            Dim colvarNib As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NIB has a fixed width of 21 characters, while IBAN below allows 26.
            colvarNib.ColumnName = "NIB"
            colvarNib.DataType = DbType.AnsiString
            colvarNib.MaxLength = 21
            colvarNib.AutoIncrement = false
            colvarNib.IsNullable = true
            colvarNib.IsPrimaryKey = false
            colvarNib.IsForeignKey = false
            colvarNib.IsReadOnly = false

            schema.Columns.Add(colvarNib)

            Dim colvarEmail_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' EMAIL_Pai pairs an upper-case prefix with a mixed-case suffix, and Columns.Email_Pai
            ' holds that exact spelling.
            colvarEmail_Pai.ColumnName = "EMAIL_Pai"
            colvarEmail_Pai.DataType = DbType.AnsiString
            colvarEmail_Pai.MaxLength = 50
            colvarEmail_Pai.AutoIncrement = false
            colvarEmail_Pai.IsNullable = true
            colvarEmail_Pai.IsPrimaryKey = false
            colvarEmail_Pai.IsForeignKey = false
            colvarEmail_Pai.IsReadOnly = false

            schema.Columns.Add(colvarEmail_Pai)

            Dim colvarEmail_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEmail_Mae.ColumnName = "EMAIL_Mae"
            colvarEmail_Mae.DataType = DbType.AnsiString
            colvarEmail_Mae.MaxLength = 50
            colvarEmail_Mae.AutoIncrement = false
            colvarEmail_Mae.IsNullable = true
            colvarEmail_Mae.IsPrimaryKey = false
            colvarEmail_Mae.IsForeignKey = false
            colvarEmail_Mae.IsReadOnly = false

            schema.Columns.Add(colvarEmail_Mae)

            Dim colvarTelemovel_Pai As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Telemovel_Pai and Telemovel_Mae, at 59 and 60, allow 15 characters, like Telemovel.
            colvarTelemovel_Pai.ColumnName = "Telemovel_Pai"
            colvarTelemovel_Pai.DataType = DbType.AnsiString
            colvarTelemovel_Pai.MaxLength = 15
            colvarTelemovel_Pai.AutoIncrement = false
            colvarTelemovel_Pai.IsNullable = true
            colvarTelemovel_Pai.IsPrimaryKey = false
            colvarTelemovel_Pai.IsForeignKey = false
            colvarTelemovel_Pai.IsReadOnly = false

            schema.Columns.Add(colvarTelemovel_Pai)

            Dim colvarTelemovel_Mae As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTelemovel_Mae.ColumnName = "Telemovel_Mae"
            colvarTelemovel_Mae.DataType = DbType.AnsiString
            colvarTelemovel_Mae.MaxLength = 15
            colvarTelemovel_Mae.AutoIncrement = false
            colvarTelemovel_Mae.IsNullable = true
            colvarTelemovel_Mae.IsPrimaryKey = false
            colvarTelemovel_Mae.IsForeignKey = false
            colvarTelemovel_Mae.IsReadOnly = false

            schema.Columns.Add(colvarTelemovel_Mae)

            Dim colvarId_TipoDocIdent As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' ID_TipoDocIdent, index 61, is a nullable Int32 with no default.
            colvarId_TipoDocIdent.ColumnName = "ID_TipoDocIdent"
            colvarId_TipoDocIdent.DataType = DbType.Int32
            colvarId_TipoDocIdent.MaxLength = 0
            colvarId_TipoDocIdent.AutoIncrement = false
            colvarId_TipoDocIdent.IsNullable = true
            colvarId_TipoDocIdent.IsPrimaryKey = false
            colvarId_TipoDocIdent.IsForeignKey = false
            colvarId_TipoDocIdent.IsReadOnly = false

            schema.Columns.Add(colvarId_TipoDocIdent)

            Dim colvarNArquivoMorto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' NArquivoMorto, index 62, is a 20-character string.
            colvarNArquivoMorto.ColumnName = "NArquivoMorto"
            colvarNArquivoMorto.DataType = DbType.AnsiString
            colvarNArquivoMorto.MaxLength = 20
            colvarNArquivoMorto.AutoIncrement = false
            colvarNArquivoMorto.IsNullable = true
            colvarNArquivoMorto.IsPrimaryKey = false
            colvarNArquivoMorto.IsForeignKey = false
            colvarNArquivoMorto.IsReadOnly = false

            schema.Columns.Add(colvarNArquivoMorto)

            Dim colvarOutroDocIdent As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOutroDocIdent.ColumnName = "OutroDocIdent"
            colvarOutroDocIdent.DataType = DbType.AnsiString
            ' OutroDocIdent allows 32 characters, a limit no other column uses.
            colvarOutroDocIdent.MaxLength = 32
            colvarOutroDocIdent.AutoIncrement = false
            colvarOutroDocIdent.IsNullable = true
            colvarOutroDocIdent.IsPrimaryKey = false
            colvarOutroDocIdent.IsForeignKey = false
            colvarOutroDocIdent.IsReadOnly = false

            schema.Columns.Add(colvarOutroDocIdent)

            Dim colvarNumCC_Adicional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumCC_Adicional.ColumnName = "NumCC_Adicional"
            colvarNumCC_Adicional.DataType = DbType.AnsiString
            ' NumCC_Adicional allows only 10 characters, the narrowest limit apart from SEXO.
            colvarNumCC_Adicional.MaxLength = 10
            colvarNumCC_Adicional.AutoIncrement = false
            colvarNumCC_Adicional.IsNullable = true
            colvarNumCC_Adicional.IsPrimaryKey = false
            colvarNumCC_Adicional.IsForeignKey = false
            colvarNumCC_Adicional.IsReadOnly = false

            schema.Columns.Add(colvarNumCC_Adicional)

            Dim colvarIDMatriculaElectronica As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' IDMatriculaElectronica, index 65, has no underscore after ID, unlike the ID_
            ' columns. Columns.IDMatriculaElectronica keeps the same spelling.
            colvarIDMatriculaElectronica.ColumnName = "IDMatriculaElectronica"
            colvarIDMatriculaElectronica.DataType = DbType.Int32
            colvarIDMatriculaElectronica.MaxLength = 0
            colvarIDMatriculaElectronica.AutoIncrement = false
            colvarIDMatriculaElectronica.IsNullable = true
            colvarIDMatriculaElectronica.IsPrimaryKey = false
            colvarIDMatriculaElectronica.IsForeignKey = false
            colvarIDMatriculaElectronica.IsReadOnly = false

            schema.Columns.Add(colvarIDMatriculaElectronica)

            Dim colvarDataMatriculaElectronica As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataMatriculaElectronica.ColumnName = "DataMatriculaElectronica"
            ' DataMatriculaElectronica, index 66, is a nullable DateTime, read with the 1900-01-01
            ' fallback.
            colvarDataMatriculaElectronica.DataType = DbType.DateTime
            colvarDataMatriculaElectronica.MaxLength = 0
            colvarDataMatriculaElectronica.AutoIncrement = false
            colvarDataMatriculaElectronica.IsNullable = true
            colvarDataMatriculaElectronica.IsPrimaryKey = false
            colvarDataMatriculaElectronica.IsForeignKey = false
            colvarDataMatriculaElectronica.IsReadOnly = false

            schema.Columns.Add(colvarDataMatriculaElectronica)

            Dim colvarCriadoPorMatriculaElectronica As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Nullable Boolean, so unlike the non-nullable flags it gets a HasValue companion
            ' property.
            colvarCriadoPorMatriculaElectronica.ColumnName = "CriadoPorMatriculaElectronica"
            colvarCriadoPorMatriculaElectronica.DataType = DbType.Boolean
            colvarCriadoPorMatriculaElectronica.MaxLength = 0
            colvarCriadoPorMatriculaElectronica.AutoIncrement = false
            colvarCriadoPorMatriculaElectronica.IsNullable = true
            colvarCriadoPorMatriculaElectronica.IsPrimaryKey = false
            colvarCriadoPorMatriculaElectronica.IsForeignKey = false
            colvarCriadoPorMatriculaElectronica.IsReadOnly = false
            ' Double parentheses here and in ReduzTurma, against single ones elsewhere. The text
            ' is kept as reported by the database and compared as a string, so the two forms are
            ' not interchangeable.
            colvarCriadoPorMatriculaElectronica.DefaultSetting = "((0))"

            schema.Columns.Add(colvarCriadoPorMatriculaElectronica)

            Dim colvarCodigo_Socio_Pai_CNP1994 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The two CNP1994 columns, at 68 and 69, are nullable Int32 without the (0) default
            ' that Codigo_Socio_Pai and Codigo_Socio_Mae carry.
            colvarCodigo_Socio_Pai_CNP1994.ColumnName = "Codigo_Socio_Pai_CNP1994"
            colvarCodigo_Socio_Pai_CNP1994.DataType = DbType.Int32
            colvarCodigo_Socio_Pai_CNP1994.MaxLength = 0
            colvarCodigo_Socio_Pai_CNP1994.AutoIncrement = false
            colvarCodigo_Socio_Pai_CNP1994.IsNullable = true
            colvarCodigo_Socio_Pai_CNP1994.IsPrimaryKey = false
            colvarCodigo_Socio_Pai_CNP1994.IsForeignKey = false
            colvarCodigo_Socio_Pai_CNP1994.IsReadOnly = false

            schema.Columns.Add(colvarCodigo_Socio_Pai_CNP1994)

            Dim colvarCodigo_Socio_Mae_CNP1994 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo_Socio_Mae_CNP1994.ColumnName = "Codigo_Socio_Mae_CNP1994"
            colvarCodigo_Socio_Mae_CNP1994.DataType = DbType.Int32
            colvarCodigo_Socio_Mae_CNP1994.MaxLength = 0
            colvarCodigo_Socio_Mae_CNP1994.AutoIncrement = false
            colvarCodigo_Socio_Mae_CNP1994.IsNullable = true
            colvarCodigo_Socio_Mae_CNP1994.IsPrimaryKey = false
            colvarCodigo_Socio_Mae_CNP1994.IsForeignKey = false
            colvarCodigo_Socio_Mae_CNP1994.IsReadOnly = false

            schema.Columns.Add(colvarCodigo_Socio_Mae_CNP1994)

            Dim colvarBi_Validade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The database spelling is "BI_Validade". The struct member is Bi_Validade, but its
            ' string must stay upper-case BI.
            colvarBi_Validade.ColumnName = "BI_Validade"
            colvarBi_Validade.DataType = DbType.DateTime
            colvarBi_Validade.MaxLength = 0
            colvarBi_Validade.AutoIncrement = false
            colvarBi_Validade.IsNullable = true
            colvarBi_Validade.IsPrimaryKey = false
            colvarBi_Validade.IsForeignKey = false
            colvarBi_Validade.IsReadOnly = false

            schema.Columns.Add(colvarBi_Validade)

            Dim colvarOutroDocIdent_Validade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOutroDocIdent_Validade.ColumnName = "OutroDocIdent_Validade"
            ' OutroDocIdent_Validade, index 71, is the date column that goes with the
            ' OutroDocIdent string at 63.
            colvarOutroDocIdent_Validade.DataType = DbType.DateTime
            colvarOutroDocIdent_Validade.MaxLength = 0
            colvarOutroDocIdent_Validade.AutoIncrement = false
            colvarOutroDocIdent_Validade.IsNullable = true
            colvarOutroDocIdent_Validade.IsPrimaryKey = false
            colvarOutroDocIdent_Validade.IsForeignKey = false
            colvarOutroDocIdent_Validade.IsReadOnly = false

            schema.Columns.Add(colvarOutroDocIdent_Validade)

            Dim colvarPassaporte_Validade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPassaporte_Validade.ColumnName = "Passaporte_Validade"
            ' Passaporte_Validade, index 72, is a nullable DateTime like the other _Validade
            ' columns.
            colvarPassaporte_Validade.DataType = DbType.DateTime
            colvarPassaporte_Validade.MaxLength = 0
            colvarPassaporte_Validade.AutoIncrement = false
            colvarPassaporte_Validade.IsNullable = true
            colvarPassaporte_Validade.IsPrimaryKey = false
            colvarPassaporte_Validade.IsForeignKey = false
            colvarPassaporte_Validade.IsReadOnly = false

            schema.Columns.Add(colvarPassaporte_Validade)

            Dim colvarPaiNumDoc As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' PaiNumDoc and MaeNumDoc, at 73 and 74, allow 100 characters, the same limit as PAI
            ' and MAE.
            colvarPaiNumDoc.ColumnName = "PaiNumDoc"
            colvarPaiNumDoc.DataType = DbType.AnsiString
            colvarPaiNumDoc.MaxLength = 100
            colvarPaiNumDoc.AutoIncrement = false
            colvarPaiNumDoc.IsNullable = true
            colvarPaiNumDoc.IsPrimaryKey = false
            colvarPaiNumDoc.IsForeignKey = false
            colvarPaiNumDoc.IsReadOnly = false

            schema.Columns.Add(colvarPaiNumDoc)

            Dim colvarMaeNumDoc As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarMaeNumDoc.ColumnName = "MaeNumDoc"
            colvarMaeNumDoc.DataType = DbType.AnsiString
            colvarMaeNumDoc.MaxLength = 100
            colvarMaeNumDoc.AutoIncrement = false
            colvarMaeNumDoc.IsNullable = true
            colvarMaeNumDoc.IsPrimaryKey = false
            colvarMaeNumDoc.IsForeignKey = false
            colvarMaeNumDoc.IsReadOnly = false

            schema.Columns.Add(colvarMaeNumDoc)

            Dim colvarPaiValidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPaiValidade.ColumnName = "PaiValidade"
            ' PaiValidade and MaeValidade, at 75 and 76, are nullable DateTime columns with no
            ' underscore in their names.
            colvarPaiValidade.DataType = DbType.DateTime
            colvarPaiValidade.MaxLength = 0
            colvarPaiValidade.AutoIncrement = false
            colvarPaiValidade.IsNullable = true
            colvarPaiValidade.IsPrimaryKey = false
            colvarPaiValidade.IsForeignKey = false
            colvarPaiValidade.IsReadOnly = false

            schema.Columns.Add(colvarPaiValidade)

            Dim colvarMaeValidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarMaeValidade.ColumnName = "MaeValidade"
            colvarMaeValidade.DataType = DbType.DateTime
            colvarMaeValidade.MaxLength = 0
            colvarMaeValidade.AutoIncrement = false
            colvarMaeValidade.IsNullable = true
            colvarMaeValidade.IsPrimaryKey = false
            colvarMaeValidade.IsForeignKey = false
            colvarMaeValidade.IsReadOnly = false

            schema.Columns.Add(colvarMaeValidade)

            Dim colvarReduzTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarReduzTurma.ColumnName = "ReduzTurma"
            ' ReduzTurma, index 77, is the last Boolean column and one of only two nullable
            ' Boolean columns, the other being CriadoPorMatriculaElectronica.
            colvarReduzTurma.DataType = DbType.Boolean
            colvarReduzTurma.MaxLength = 0
            colvarReduzTurma.AutoIncrement = false
            ' Nullable Boolean with a database default, like CriadoPorMatriculaElectronica.
            colvarReduzTurma.IsNullable = true
            colvarReduzTurma.IsPrimaryKey = false
            colvarReduzTurma.IsForeignKey = false
            colvarReduzTurma.IsReadOnly = false
            colvarReduzTurma.DefaultSetting = "((0))"

            schema.Columns.Add(colvarReduzTurma)

            Dim colvarIban As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' IBAN, index 78, is upper case in the database, while the property and XML attribute
            ' are spelled Iban.
            colvarIban.ColumnName = "IBAN"
            colvarIban.DataType = DbType.AnsiString
            ' IBAN allows up to 26 characters; SWIFT below shares the same limit.
            colvarIban.MaxLength = 26
            colvarIban.AutoIncrement = false
            colvarIban.IsNullable = true
            colvarIban.IsPrimaryKey = false
            colvarIban.IsForeignKey = false
            colvarIban.IsReadOnly = false

            schema.Columns.Add(colvarIban)

            Dim colvarSwift As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' SWIFT, index 79, is the last column and has the same 26-character limit as IBAN.
            colvarSwift.ColumnName = "SWIFT"
            colvarSwift.DataType = DbType.AnsiString
            colvarSwift.MaxLength = 26
            colvarSwift.AutoIncrement = false
            colvarSwift.IsNullable = true
            colvarSwift.IsPrimaryKey = false
            colvarSwift.IsForeignKey = false
            colvarSwift.IsReadOnly = false

            ' SWIFT is added last, at index 79, matching SwiftColumn.
            schema.Columns.Add(colvarSwift)

            ' BaseSchema is assigned only after all 80 columns are added, so the Schema property
            ' never returns a partly built table. The provider registration that follows lets
            ' queries that name IDENT by string resolve to this same schema.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderMiretec").AddSchema("IDENT", schema)
        End If
    End Sub

    ''' <summary>
    ''' Builds a SubSonic query against this table. It goes through Schema, so the schema is built
    ''' on first use if no Ident has been created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        ' Each call returns a new Query, and nothing is cached, so conditions added to one query
        ' do not carry over to the next.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The primary key. Changing it on a loaded object and saving updates the row that has the new
    ''' Numero, not the one loaded.
    ''' </summary>
    <XmlAttribute("Numero")> _
    Public Property Numero() As Integer
        Get
            ' GetColumnValue reads through the name in Columns, not through the position. Renaming
            ' a database column means changing both the Columns string and ColumnName in
            ' GetTableSchema.
            Return GetColumnValue(Of Integer)(Columns.Numero)
        End Get
        Set(ByVal value As Integer)
            ' Insert and Update both begin by assigning this property. Update depends on it to
            ' pick the row it overwrites.
            SetColumnValue(Columns.Numero, value)
        End Set
    End Property

    ''' <summary>
    ''' String properties have no HasValue companion. Storing Nothing is done by assigning Nothing
    ''' directly.
    ''' </summary>
    <XmlAttribute("Nome")> _
    Public Property Nome() As String
        Get
            ' Returns whatever this object holds under Columns.Nome. This code does not trim or
            ' pad it.
            Return GetColumnValue(Of String)(Columns.Nome)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Nome, value)
        End Set
    End Property

    ''' <summary>
    ''' The XML attribute is named Pai, while the database column is PAI. Serialized XML and the
    ''' table use different spellings.
    ''' </summary>
    <XmlAttribute("Pai")> _
    Public Property Pai() As String
        Get
            Return GetColumnValue(Of String)(Columns.Pai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Pai, value)
        End Set
    End Property

    ''' <summary>
    ''' A String attribute holding Nothing is left out of the XML by XmlSerializer, so a row with no
    ''' MAE produces no Mae attribute.
    ''' </summary>
    <XmlAttribute("Mae")> _
    Public Property Mae() As String
        Get
            Return GetColumnValue(Of String)(Columns.Mae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' The column holds one character. Longer strings are not checked here.
    ''' </summary>
    <XmlAttribute("Sexo")> _
    Public Property Sexo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Sexo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Sexo, value)
        End Set
    End Property


    ''' <summary>
    ''' The column is nullable but the property is not. A NULL reads as 1 January 1900, so that date
    ''' cannot be told apart from a stored 1900-01-01 without NascimentoHasValue.
    ''' </summary>
    <XmlAttribute("Nascimento")> _
    Public Property Nascimento() As DateTime
        Get
            ' The value is read as Nullable(Of DateTime) so that a NULL column can be detected
            ' before a DateTime is returned.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento)
            If temp.HasValue = False Then
                ' A NULL NASCIMENTO takes this branch and comes back as 1900-01-01 at midnight.
                ' Any stored date takes the Else branch unchanged.
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Always stores a real date. Setting this never produces NULL; use NascimentoHasValue
            ' = False for that.
            SetColumnValue(Columns.Nascimento, Value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of serialized XML, where Nascimento itself already appears.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NascimentoHasValue() As Boolean
        Get
            ' The flag is worked out from the column on every read. No separate field stores it.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento)
            Return (temp.HasValue)
        End Get
        Set
            ' Reads the current value first, so that setting True keeps a date already present.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento)
            ' False writes Nothing, which stores NULL. The Nascimento getter then returns
            ' 1900-01-01 again.
            If Value = False Then
                SetColumnValue(Columns.Nascimento, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Example: on a NULL column, setting HasValue to True stores 1900-01-01.
                ' Nascimento then reads the same as before, but NascimentoHasValue becomes True.
                SetColumnValue(Columns.Nascimento, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as 0, so BI = 0 is ambiguous without BiHasValue. Every nullable Integer
    ''' property below follows this pattern.
    ''' </summary>
    <XmlAttribute("Bi")> _
    Public Property Bi() As Integer
        Get
            ' A NULL BI leaves temp.HasValue False, so 0 comes back. A stored 1234567 comes back
            ' as 1234567.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi)
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Writes the integer as given. Assigning 0 stores 0, not NULL.
            SetColumnValue(Columns.Bi, Value)
        End Set
    End Property

    ''' <summary>
    ''' Because the flag is not serialized, a NULL BI and a stored 0 both appear in the XML as
    ''' Bi="0".
    ''' </summary>
    <XmlIgnore()> _
    Public Property BiHasValue() As Boolean
        Get
            ' True for any stored number, 0 included. False only when BI is NULL.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi)
            If Value = False Then
                ' Assigning False here is the only way in this class to set BI back to NULL.
                ' Insert and Update go through the Integer setter instead.
                SetColumnValue(Columns.Bi, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 0 only when the column is currently NULL. An existing number is kept.
                SetColumnValue(Columns.Bi, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML attribute Data_Bi. A NULL column serializes as the 1900-01-01 fallback, since
    ''' Data_BiHasValue is not serialized.
    ''' </summary>
    <XmlAttribute("Data_Bi")> _
    Public Property Data_Bi() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi)
            If temp.HasValue = False Then
                ' Same fallback as Nascimento, so a NULL DATA_BI and a stored 1900-01-01 look
                ' alike through this getter.
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Whatever DateTime is passed is stored, including the default value an unassigned
            ' DateTime variable holds.
            SetColumnValue(Columns.Data_Bi, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Data_BiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi)
            If Value = False Then
                SetColumnValue(Columns.Data_Bi, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Reached only when DATA_BI is NULL. An existing date is left untouched.
                SetColumnValue(Columns.Data_Bi, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Residencia in the XML, RESIDENCIA in the table.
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
    ''' TELEFONE1 keeps the same upper-case spelling in the XML attribute, the property and the
    ''' column.
    ''' </summary>
    <XmlAttribute("TELEFONE1")> _
    Public Property TELEFONE1() As String
        Get
            Return GetColumnValue(Of String)(Columns.TELEFONE1)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TELEFONE1, value)
        End Set
    End Property

    <XmlAttribute("TELEFONE2")> _
    Public Property TELEFONE2() As String
        Get
            Return GetColumnValue(Of String)(Columns.TELEFONE2)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TELEFONE2, value)
        End Set
    End Property

    <XmlAttribute("TELEFONE3")> _
    Public Property TELEFONE3() As String
        Get
            Return GetColumnValue(Of String)(Columns.TELEFONE3)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.TELEFONE3, value)
        End Set
    End Property

    ''' <summary>
    ''' Fax in the XML, FAX in the table.
    ''' </summary>
    <XmlAttribute("Fax")> _
    Public Property Fax() As String
        Get
            Return GetColumnValue(Of String)(Columns.Fax)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Fax, value)
        End Set
    End Property

    ''' <summary>
    ''' Email in the XML, EMAIL in the table. Email_Pai and Email_Mae follow the same pattern later.
    ''' </summary>
    <XmlAttribute("Email")> _
    Public Property Email() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email, value)
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable bit column read directly as Boolean, with no NULL handling.
    ''' </summary>
    <XmlAttribute("Deslocado")> _
    Public Property Deslocado() As Boolean
        Get
            Return GetColumnValue(Of Boolean)(Columns.Deslocado)
        End Get
        Set(ByVal value As Boolean)
            ' Both True and False are accepted. There is no path to NULL, which fits the
            ' non-nullable column.
            SetColumnValue(Columns.Deslocado, value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable with a database default of 0. Both NULL and a stored 0 read back as 0 here.
    ''' </summary>
    <XmlAttribute("Tempo_Percurso")> _
    Public Property Tempo_Percurso() As Integer
        Get
            ' Example: a NULL Tempo_Percurso reads as 0, and a stored 35 reads as 35.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso)
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Tempo_Percurso, Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag is the only way to see a NULL Tempo_Percurso, since the getter turns NULL into 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Tempo_PercursoHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso)
            If Value = False Then
                SetColumnValue(Columns.Tempo_Percurso, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0, the same number as the declared default, but only when the column is
                ' currently NULL in this object.
                SetColumnValue(Columns.Tempo_Percurso, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' N_Benef in the XML, N_BENEF in the table.
    ''' </summary>
    <XmlAttribute("N_Benef")> _
    Public Property N_Benef() As String
        Get
            Return GetColumnValue(Of String)(Columns.N_Benef)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.N_Benef, value)
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Boolean with a database default of 0, read directly.
    ''' </summary>
    <XmlAttribute("Fotografia")> _
    Public Property Fotografia() As Boolean
        Get
            Return GetColumnValue(Of Boolean)(Columns.Fotografia)
        End Get
        Set(ByVal value As Boolean)
            ' Takes a plain Boolean. There is no HasValue companion because FOTOGRAFIA cannot be
            ' NULL.
            SetColumnValue(Columns.Fotografia, value)
        End Set
    End Property

    ''' <summary>
    ''' The XML attribute begins Id_, while the column begins with upper-case ID_.
    ''' </summary>
    <XmlAttribute("Id_Servico_Social")> _
    Public Property Id_Servico_Social() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social)
            ' A NULL ID_Servico_Social returns 0. A stored 3 returns 3.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Servico_Social, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Servico_SocialHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social)
            If Value = False Then
                SetColumnValue(Columns.Id_Servico_Social, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only when the column is NULL. A stored 3 stays 3.
                SetColumnValue(Columns.Id_Servico_Social, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Naturalidade, column name ID_Naturalidade.
    ''' </summary>
    <XmlAttribute("Id_Naturalidade")> _
    Public Property Id_Naturalidade() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade)
            ' Example: NULL reads as 0, and a stored 12 reads as 12. The caller sees no difference
            ' without Id_NaturalidadeHasValue.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Naturalidade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_NaturalidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade)
            ' False writes Nothing to ID_Naturalidade. The getter then returns 0 again.
            If Value = False Then
                SetColumnValue(Columns.Id_Naturalidade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Naturalidade, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Nacionalidade, column ID_Nacionalidade at index 20.
    ''' </summary>
    <XmlAttribute("Id_Nacionalidade")> _
    Public Property Id_Nacionalidade() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade)
            ' NULL gives 0. A stored 44 comes back as 44.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Nacionalidade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_NacionalidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade)
            If Value = False Then
                SetColumnValue(Columns.Id_Nacionalidade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only a NULL column is filled with 0. Setting True on a stored 44 changes
                ' nothing.
                SetColumnValue(Columns.Id_Nacionalidade, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Codigo_Postal. The column is ID_Codigo_Postal at index 21.
    ''' </summary>
    <XmlAttribute("Id_Codigo_Postal")> _
    Public Property Id_Codigo_Postal() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal)
            ' A NULL ID_Codigo_Postal becomes 0. Any stored number, 0 included, passes through as
            ' is.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Whatever Integer is given is stored, so 0 here is a real 0 and not NULL.
            SetColumnValue(Columns.Id_Codigo_Postal, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Codigo_PostalHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal)
            If Value = False Then
                SetColumnValue(Columns.Id_Codigo_Postal, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Codigo_Postal, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The XML attribute keeps the upper-case D of the property, while the column name has a
    ''' lower-case d.
    ''' </summary>
    <XmlAttribute("Codigo_Deficiencia")> _
    Public Property Codigo_Deficiencia() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia)
            ' NULL reads as 0, the same number as the column's declared default text (0).
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Deficiencia, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_DeficienciaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia)
            ' False stores Nothing, even though the column declares a default. The declared
            ' default does not come into play in this setter.
            If Value = False Then
                SetColumnValue(Columns.Codigo_Deficiencia, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Deficiencia, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML attribute Codigo_Transporte, column Codigo_transporte.
    ''' </summary>
    <XmlAttribute("Codigo_Transporte")> _
    Public Property Codigo_Transporte() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte)
            ' Example: NULL gives 0, and a stored 2 gives 2.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Transporte, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_TransporteHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Transporte, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only a NULL Codigo_transporte gets the 0. An existing value stays.
                SetColumnValue(Columns.Codigo_Transporte, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Nivel_Pai has the same spelling in the XML, the property and the column.
    ''' </summary>
    <XmlAttribute("Codigo_Nivel_Pai")> _
    Public Property Codigo_Nivel_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai)
            ' A NULL reads as 0, and a stored 4 reads as 4.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Nivel_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Nivel_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai)
            Return (temp.HasValue)
        End Get
        Set
            ' The current value is read first, so setting True on a stored 4 keeps the 4.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Nivel_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Nivel_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Nivel_Mae mirrors Codigo_Nivel_Pai in every respect.
    ''' </summary>
    <XmlAttribute("Codigo_Nivel_Mae")> _
    Public Property Codigo_Nivel_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae)
            ' NULL gives 0, and a stored 5 gives 5.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Nivel_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Nivel_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Nivel_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Nivel_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Socio_Pai carries a (0) default, unlike Codigo_Socio_Pai_CNP1994.
    ''' </summary>
    <XmlAttribute("Codigo_Socio_Pai")> _
    Public Property Codigo_Socio_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai)
            ' Example: NULL reads as 0, and a stored 1500 reads as 1500.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Socio_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Socio_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Socio_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only on NULL. A stored 1500 is kept.
                SetColumnValue(Columns.Codigo_Socio_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Socio_Mae mirrors Codigo_Socio_Pai.
    ''' </summary>
    <XmlAttribute("Codigo_Socio_Mae")> _
    Public Property Codigo_Socio_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae)
            ' NULL reads as 0, and a stored 1501 reads as 1501.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Socio_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Socio_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Socio_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Socio_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as 0, the same as a stored 0. Use Id_UtilizadorHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("Id_Utilizador")> _
    Public Property Id_Utilizador() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador)
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' The number given is stored as is. Save's user-name argument is not used to fill
            ' ID_Utilizador.
            SetColumnValue(Columns.Id_Utilizador, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_UtilizadorHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador)
            If Value = False Then
                SetColumnValue(Columns.Id_Utilizador, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' On a NULL column, setting True writes 0. It does not look up any current user.
                SetColumnValue(Columns.Id_Utilizador, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Posto, column ID_Posto at index 29.
    ''' </summary>
    <XmlAttribute("Id_Posto")> _
    Public Property Id_Posto() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto)
            ' NULL reads as 0, and a stored 6 reads as 6.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Posto, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_PostoHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto)
            If Value = False Then
                SetColumnValue(Columns.Id_Posto, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only a NULL ID_Posto is filled with 0.
                SetColumnValue(Columns.Id_Posto, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as 1900-01-01, like every other nullable date here.
    ''' </summary>
    <XmlAttribute("Data_Alt")> _
    Public Property Data_Alt() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt)
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' The DateTime is stored whole, time part included, even though Hora_Alt is a separate
            ' column.
            SetColumnValue(Columns.Data_Alt, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Data_AltHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt)
            If Value = False Then
                SetColumnValue(Columns.Data_Alt, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' On a NULL Data_Alt, setting True stores 1900-01-01. An existing date is kept.
                SetColumnValue(Columns.Data_Alt, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML attribute Hora_Alt. Like every DateTime attribute here, it carries the full date and
    ''' time.
    ''' </summary>
    <XmlAttribute("Hora_Alt")> _
    Public Property Hora_Alt() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt)
            If temp.HasValue = False Then
                ' A NULL Hora_Alt reads as 1900-01-01 at midnight, which is also what a stored
                ' midnight on that day would show.
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Hora_Alt, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Hora_AltHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt)
            If Value = False Then
                SetColumnValue(Columns.Hora_Alt, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 1900-01-01 only when Hora_Alt is NULL.
                SetColumnValue(Columns.Hora_Alt, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_GrupoCultural, column ID_GrupoCultural.
    ''' </summary>
    <XmlAttribute("Id_GrupoCultural")> _
    Public Property Id_GrupoCultural() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural)
            ' NULL reads as 0, and a stored 9 reads as 9.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_GrupoCultural, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_GrupoCulturalHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural)
            If Value = False Then
                SetColumnValue(Columns.Id_GrupoCultural, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' A stored 9 survives setting True. Only NULL becomes 0.
                SetColumnValue(Columns.Id_GrupoCultural, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Id_NaturalidadePais maps to ID_NaturalidadePais, a different column from
    ''' ID_Naturalidade_Pai.
    ''' </summary>
    <XmlAttribute("Id_NaturalidadePais")> _
    Public Property Id_NaturalidadePais() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais)
            ' NULL reads as 0, and a stored 351 reads as 351.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_NaturalidadePais, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_NaturalidadePaisHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais)
            If Value = False Then
                SetColumnValue(Columns.Id_NaturalidadePais, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only when the column is NULL.
                SetColumnValue(Columns.Id_NaturalidadePais, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Observ has the same spelling in the XML, the property and the column.
    ''' </summary>
    <XmlAttribute("Observ")> _
    Public Property Observ() As String
        Get
            Return GetColumnValue(Of String)(Columns.Observ)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Observ, value)
        End Set
    End Property

    ''' <summary>
    ''' Telemovel has the same spelling throughout. The Pai and Mae versions follow later.
    ''' </summary>
    <XmlAttribute("Telemovel")> _
    Public Property Telemovel() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel, value)
        End Set
    End Property

    ''' <summary>
    ''' XML name Id_Arquivo, column ID_Arquivo.
    ''' </summary>
    <XmlAttribute("Id_Arquivo")> _
    Public Property Id_Arquivo() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)
            ' NULL reads as 0, and a stored 17 reads as 17.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Arquivo, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_ArquivoHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)
            If Value = False Then
                SetColumnValue(Columns.Id_Arquivo, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only NULL is replaced by 0 when the flag is set True.
                SetColumnValue(Columns.Id_Arquivo, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Prof_Pai has no declared default, unlike the Codigo_Nivel and Codigo_Socio columns.
    ''' </summary>
    <XmlAttribute("Codigo_Prof_Pai")> _
    Public Property Codigo_Prof_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai)
            ' NULL reads as 0, and a stored 8 reads as 8.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Prof_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Prof_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Prof_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Prof_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Prof_Mae mirrors Codigo_Prof_Pai.
    ''' </summary>
    <XmlAttribute("Codigo_Prof_Mae")> _
    Public Property Codigo_Prof_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae)
            ' NULL gives 0, and a stored 8 gives 8.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Prof_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Prof_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Prof_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Prof_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Passaporte has the same spelling throughout. Its expiry date lives in Passaporte_Validade.
    ''' </summary>
    <XmlAttribute("Passaporte")> _
    Public Property Passaporte() As String
        Get
            Return GetColumnValue(Of String)(Columns.Passaporte)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Passaporte, value)
        End Set
    End Property

    ''' <summary>
    ''' Cedula has the same spelling in the XML, the property and the column.
    ''' </summary>
    <XmlAttribute("Cedula")> _
    Public Property Cedula() As String
        Get
            Return GetColumnValue(Of String)(Columns.Cedula)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Cedula, value)
        End Set
    End Property

    ''' <summary>
    ''' NElementosAgregado has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("NElementosAgregado")> _
    Public Property NElementosAgregado() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado)
            ' Example: NULL reads as 0, and a stored 4 reads as 4. A household of zero and an
            ' unknown size look the same here.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.NElementosAgregado, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NElementosAgregadoHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado)
            If Value = False Then
                SetColumnValue(Columns.NElementosAgregado, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only when the column is NULL. A stored 4 stays.
                SetColumnValue(Columns.NElementosAgregado, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' NFiscal has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("NFiscal")> _
    Public Property NFiscal() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal)
            ' NULL reads as 0. A stored 123456789 comes back unchanged, well inside the Int32
            ' range.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.NFiscal, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NFiscalHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal)
            If Value = False Then
                SetColumnValue(Columns.NFiscal, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 0 only for a NULL NFiscal.
                SetColumnValue(Columns.NFiscal, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' NFiscalPAI keeps its upper-case suffix in the XML, the property and the column.
    ''' </summary>
    <XmlAttribute("NFiscalPAI")> _
    Public Property NFiscalPAI() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI)
            ' NULL reads as 0, and a stored number reads as itself.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.NFiscalPAI, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NFiscalPAIHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI)
            If Value = False Then
                SetColumnValue(Columns.NFiscalPAI, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.NFiscalPAI, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' NFiscalMAE mirrors NFiscalPAI.
    ''' </summary>
    <XmlAttribute("NFiscalMAE")> _
    Public Property NFiscalMAE() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE)
            ' NULL gives 0, and a stored number gives itself.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.NFiscalMAE, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NFiscalMAEHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE)
            If Value = False Then
                SetColumnValue(Columns.NFiscalMAE, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.NFiscalMAE, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Nacionalidade_Pai, column ID_Nacionalidade_Pai at index 45.
    ''' </summary>
    <XmlAttribute("Id_Nacionalidade_Pai")> _
    Public Property Id_Nacionalidade_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai)
            ' NULL reads as 0, and a stored 20 reads as 20.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Nacionalidade_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Nacionalidade_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai)
            If Value = False Then
                SetColumnValue(Columns.Id_Nacionalidade_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Nacionalidade_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Nacionalidade_Mae, column ID_Nacionalidade_Mae at index 46.
    ''' </summary>
    <XmlAttribute("Id_Nacionalidade_Mae")> _
    Public Property Id_Nacionalidade_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae)
            ' NULL reads as 0, and a stored 21 reads as 21.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Nacionalidade_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Nacionalidade_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae)
            If Value = False Then
                SetColumnValue(Columns.Id_Nacionalidade_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Nacionalidade_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_Freguesia_Residencia. The column is separate from the RESIDENCIA text.
    ''' </summary>
    <XmlAttribute("Id_Freguesia_Residencia")> _
    Public Property Id_Freguesia_Residencia() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia)
            ' NULL reads as 0, and a stored 310 reads as 310.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Freguesia_Residencia, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Freguesia_ResidenciaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia)
            If Value = False Then
                SetColumnValue(Columns.Id_Freguesia_Residencia, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only on NULL. A stored 310 stays.
                SetColumnValue(Columns.Id_Freguesia_Residencia, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_SituacaoEmp_Pai, column ID_SituacaoEmp_Pai.
    ''' </summary>
    <XmlAttribute("Id_SituacaoEmp_Pai")> _
    Public Property Id_SituacaoEmp_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai)
            ' NULL reads as 0, and a stored 2 reads as 2.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_SituacaoEmp_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_SituacaoEmp_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai)
            If Value = False Then
                SetColumnValue(Columns.Id_SituacaoEmp_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_SituacaoEmp_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' XML name Id_SituacaoEmp_Mae, column ID_SituacaoEmp_Mae.
    ''' </summary>
    <XmlAttribute("Id_SituacaoEmp_Mae")> _
    Public Property Id_SituacaoEmp_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae)
            ' NULL gives 0, and a stored 3 gives 3.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_SituacaoEmp_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_SituacaoEmp_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae)
            If Value = False Then
                SetColumnValue(Columns.Id_SituacaoEmp_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_SituacaoEmp_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Id_Naturalidade_Mae comes before Id_Naturalidade_Pai here, matching their order in the
    ''' schema.
    ''' </summary>
    <XmlAttribute("Id_Naturalidade_Mae")> _
    Public Property Id_Naturalidade_Mae() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae)
            ' NULL reads as 0, and a stored 11 reads as 11.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Naturalidade_Mae, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Naturalidade_MaeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae)
            If Value = False Then
                SetColumnValue(Columns.Id_Naturalidade_Mae, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Naturalidade_Mae, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Id_Naturalidade_Pai is index 51, one after its Mae counterpart.
    ''' </summary>
    <XmlAttribute("Id_Naturalidade_Pai")> _
    Public Property Id_Naturalidade_Pai() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai)
            ' NULL reads as 0, and a stored 12 reads as 12.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_Naturalidade_Pai, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Naturalidade_PaiHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai)
            If Value = False Then
                SetColumnValue(Columns.Id_Naturalidade_Pai, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Id_Naturalidade_Pai, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-nullable with a default of 0, read as a plain Boolean like Falecido_Mae.
    ''' </summary>
    <XmlAttribute("Falecido_Pai")> _
    Public Property Falecido_Pai() As Boolean
        Get
            Return GetColumnValue(Of Boolean)(Columns.Falecido_Pai)
        End Get
        Set(ByVal value As Boolean)
            ' A plain Boolean setter. The column cannot hold NULL, so no HasValue companion
            ' exists.
            SetColumnValue(Columns.Falecido_Pai, value)
        End Set
    End Property

    ''' <summary>
    ''' Falecido_Mae mirrors Falecido_Pai: non-nullable, with a (0) default and no HasValue.
    ''' </summary>
    <XmlAttribute("Falecido_Mae")> _
    Public Property Falecido_Mae() As Boolean
        Get
            ' Read straight as Boolean, with no NULL handling, because the column is declared not
            ' nullable.
            Return GetColumnValue(Of Boolean)(Columns.Falecido_Mae)
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Falecido_Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' SubsidioEntidade has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("SubsidioEntidade")> _
    Public Property SubsidioEntidade() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade)
            ' NULL reads as 0, and a stored 5 reads as 5.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.SubsidioEntidade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property SubsidioEntidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade)
            If Value = False Then
                SetColumnValue(Columns.SubsidioEntidade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 0 only for a NULL SubsidioEntidade.
                SetColumnValue(Columns.SubsidioEntidade, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' SubsidioNumero is the 20-character string companion to SubsidioEntidade.
    ''' </summary>
    <XmlAttribute("SubsidioNumero")> _
    Public Property SubsidioNumero() As String
        Get
            Return GetColumnValue(Of String)(Columns.SubsidioNumero)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.SubsidioNumero, value)
        End Set
    End Property

    ''' <summary>
    ''' Stored in a 21-character column. The length is not checked here.
    ''' </summary>
    <XmlAttribute("Nib")> _
    Public Property Nib() As String
        Get
            Return GetColumnValue(Of String)(Columns.Nib)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Nib, value)
        End Set
    End Property

    ''' <summary>
    ''' Email_Pai in the XML, EMAIL_Pai in the table.
    ''' </summary>
    <XmlAttribute("Email_Pai")> _
    Public Property Email_Pai() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email_Pai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email_Pai, value)
        End Set
    End Property

    ''' <summary>
    ''' Email_Mae in the XML, EMAIL_Mae in the table.
    ''' </summary>
    <XmlAttribute("Email_Mae")> _
    Public Property Email_Mae() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email_Mae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email_Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' Telemovel_Pai has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("Telemovel_Pai")> _
    Public Property Telemovel_Pai() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel_Pai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel_Pai, value)
        End Set
    End Property

    ''' <summary>
    ''' Telemovel_Mae has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("Telemovel_Mae")> _
    Public Property Telemovel_Mae() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel_Mae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel_Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable integer with no database default. NULL reads as 0.
    ''' </summary>
    <XmlAttribute("Id_TipoDocIdent")> _
    Public Property Id_TipoDocIdent() As Integer
        Get
            ' Example: NULL reads as 0, and a stored 1 reads as 1.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent)
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Id_TipoDocIdent, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_TipoDocIdentHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent)
            If Value = False Then
                SetColumnValue(Columns.Id_TipoDocIdent, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only when ID_TipoDocIdent is NULL.
                SetColumnValue(Columns.Id_TipoDocIdent, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' NArquivoMorto has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("NArquivoMorto")> _
    Public Property NArquivoMorto() As String
        Get
            Return GetColumnValue(Of String)(Columns.NArquivoMorto)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NArquivoMorto, value)
        End Set
    End Property

    ''' <summary>
    ''' OutroDocIdent is a 32-character string. Its expiry date is in OutroDocIdent_Validade.
    ''' </summary>
    <XmlAttribute("OutroDocIdent")> _
    Public Property OutroDocIdent() As String
        Get
            Return GetColumnValue(Of String)(Columns.OutroDocIdent)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.OutroDocIdent, value)
        End Set
    End Property

    ''' <summary>
    ''' NumCC_Adicional has the same spelling throughout and maps to a 10-character column.
    ''' </summary>
    <XmlAttribute("NumCC_Adicional")> _
    Public Property NumCC_Adicional() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumCC_Adicional)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NumCC_Adicional, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL reads as 0, so 0 cannot be told apart from "no value" without
    ''' IDMatriculaElectronicaHasValue.
    ''' </summary>
    <XmlAttribute("IDMatriculaElectronica")> _
    Public Property IDMatriculaElectronica() As Integer
        Get
            ' Example: NULL reads as 0, and a stored 98765 reads as 98765.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDMatriculaElectronica)
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.IDMatriculaElectronica, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDMatriculaElectronicaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDMatriculaElectronica)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDMatriculaElectronica)
            If Value = False Then
                SetColumnValue(Columns.IDMatriculaElectronica, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' A NULL IDMatriculaElectronica becomes 0. An existing number stays.
                SetColumnValue(Columns.IDMatriculaElectronica, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as 1900-01-01.
    ''' </summary>
    <XmlAttribute("DataMatriculaElectronica")> _
    Public Property DataMatriculaElectronica() As DateTime
        Get
            ' A NULL DataMatriculaElectronica takes the fallback date. A stored date passes
            ' through.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMatriculaElectronica)
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.DataMatriculaElectronica, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataMatriculaElectronicaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMatriculaElectronica)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataMatriculaElectronica)
            If Value = False Then
                SetColumnValue(Columns.DataMatriculaElectronica, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 1900-01-01 only when the column is NULL.
                SetColumnValue(Columns.DataMatriculaElectronica, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as False, the same as a stored False. Only
    ''' CriadoPorMatriculaElectronicaHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("CriadoPorMatriculaElectronica")> _
    Public Property CriadoPorMatriculaElectronica() As Boolean
        Get
            ' Read as Nullable(Of Boolean), since this column, unlike Deslocado or FOTOGRAFIA,
            ' allows NULL.
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CriadoPorMatriculaElectronica)
            If temp.HasValue = False Then
                Return False
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Always stores True or False. NULL is reachable only through the HasValue property.
            SetColumnValue(Columns.CriadoPorMatriculaElectronica, Value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out, so a NULL column serializes as
    ''' CriadoPorMatriculaElectronica="false".
    ''' </summary>
    <XmlIgnore()> _
    Public Property CriadoPorMatriculaElectronicaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CriadoPorMatriculaElectronica)
            Return (temp.HasValue)
        End Get
        Set
            ' Reads the current value so that setting True leaves an existing True or False
            ' untouched.
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.CriadoPorMatriculaElectronica)
            If Value = False Then
                SetColumnValue(Columns.CriadoPorMatriculaElectronica, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Setting HasValue to True on a NULL column stores False, not True. The flag only
                ' says a value exists.
                SetColumnValue(Columns.CriadoPorMatriculaElectronica, False)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Socio_Pai_CNP1994 has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("Codigo_Socio_Pai_CNP1994")> _
    Public Property Codigo_Socio_Pai_CNP1994() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai_CNP1994)
            ' NULL reads as 0, and a stored 700 reads as 700.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Socio_Pai_CNP1994, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Socio_Pai_CNP1994HasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai_CNP1994)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai_CNP1994)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Socio_Pai_CNP1994, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Writes 0 only on NULL.
                SetColumnValue(Columns.Codigo_Socio_Pai_CNP1994, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Codigo_Socio_Mae_CNP1994 mirrors the Pai version.
    ''' </summary>
    <XmlAttribute("Codigo_Socio_Mae_CNP1994")> _
    Public Property Codigo_Socio_Mae_CNP1994() As Integer
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae_CNP1994)
            ' NULL reads as 0, and a stored 701 reads as 701.
            If temp.HasValue = False Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Codigo_Socio_Mae_CNP1994, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Codigo_Socio_Mae_CNP1994HasValue() As Boolean
        Get
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae_CNP1994)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae_CNP1994)
            If Value = False Then
                SetColumnValue(Columns.Codigo_Socio_Mae_CNP1994, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.Codigo_Socio_Mae_CNP1994, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads as 1900-01-01. A document expiry of that date is indistinguishable from none
    ''' without Bi_ValidadeHasValue.
    ''' </summary>
    <XmlAttribute("Bi_Validade")> _
    Public Property Bi_Validade() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Bi_Validade)
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' The value is stored under Columns.Bi_Validade, which holds the database spelling
            ' BI_Validade.
            SetColumnValue(Columns.Bi_Validade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Bi_ValidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Bi_Validade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Bi_Validade)
            If Value = False Then
                SetColumnValue(Columns.Bi_Validade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 1900-01-01 only when BI_Validade is NULL.
                SetColumnValue(Columns.Bi_Validade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' OutroDocIdent_Validade has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("OutroDocIdent_Validade")> _
    Public Property OutroDocIdent_Validade() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.OutroDocIdent_Validade)
            ' A NULL expiry reads as 1900-01-01, which sorts before any real date that is stored.
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.OutroDocIdent_Validade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property OutroDocIdent_ValidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.OutroDocIdent_Validade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.OutroDocIdent_Validade)
            If Value = False Then
                SetColumnValue(Columns.OutroDocIdent_Validade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                SetColumnValue(Columns.OutroDocIdent_Validade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Passaporte_Validade has the same spelling throughout.
    ''' </summary>
    <XmlAttribute("Passaporte_Validade")> _
    Public Property Passaporte_Validade() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Passaporte_Validade)
            ' NULL reads as 1900-01-01. A stored expiry comes back as stored.
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Passaporte_Validade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Passaporte_ValidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Passaporte_Validade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Passaporte_Validade)
            If Value = False Then
                SetColumnValue(Columns.Passaporte_Validade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only a NULL Passaporte_Validade gets the placeholder date.
                SetColumnValue(Columns.Passaporte_Validade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' PaiNumDoc maps to a 100-character column.
    ''' </summary>
    <XmlAttribute("PaiNumDoc")> _
    Public Property PaiNumDoc() As String
        Get
            Return GetColumnValue(Of String)(Columns.PaiNumDoc)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.PaiNumDoc, value)
        End Set
    End Property

    ''' <summary>
    ''' MaeNumDoc mirrors PaiNumDoc.
    ''' </summary>
    <XmlAttribute("MaeNumDoc")> _
    Public Property MaeNumDoc() As String
        Get
            Return GetColumnValue(Of String)(Columns.MaeNumDoc)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.MaeNumDoc, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL reads as 1900-01-01, as in MaeValidade.
    ''' </summary>
    <XmlAttribute("PaiValidade")> _
    Public Property PaiValidade() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.PaiValidade)
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Stores the DateTime exactly as given.
            SetColumnValue(Columns.PaiValidade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property PaiValidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.PaiValidade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.PaiValidade)
            If Value = False Then
                SetColumnValue(Columns.PaiValidade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Fills 1900-01-01 only when PaiValidade is NULL.
                SetColumnValue(Columns.PaiValidade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' MaeValidade mirrors PaiValidade.
    ''' </summary>
    <XmlAttribute("MaeValidade")> _
    Public Property MaeValidade() As DateTime
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.MaeValidade)
            ' NULL reads as 1900-01-01. A stored date comes back unchanged.
            If temp.HasValue = False Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.MaeValidade, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MaeValidadeHasValue() As Boolean
        Get
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.MaeValidade)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.MaeValidade)
            If Value = False Then
                SetColumnValue(Columns.MaeValidade, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' Only a NULL MaeValidade is filled.
                SetColumnValue(Columns.MaeValidade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Nullable Boolean. NULL and False both read as False.
    ''' </summary>
    <XmlAttribute("ReduzTurma")> _
    Public Property ReduzTurma() As Boolean
        Get
            ' Read as Nullable(Of Boolean), since ReduzTurma allows NULL.
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ReduzTurma)
            If temp.HasValue = False Then
                Return False
            Else
                Return temp.Value
            End If
        End Get
        Set
            ' Writes True or False. This setter has no path to NULL.
            SetColumnValue(Columns.ReduzTurma, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ReduzTurmaHasValue() As Boolean
        Get
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ReduzTurma)
            Return (temp.HasValue)
        End Get
        Set
            Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ReduzTurma)
            If Value = False Then
                SetColumnValue(Columns.ReduzTurma, Nothing)
            ElseIf Value = True AndAlso temp.HasValue = False Then
                ' As with CriadoPorMatriculaElectronica, True fills False only when the column is
                ' NULL.
                SetColumnValue(Columns.ReduzTurma, False)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Strings pass through unchanged, with no trimming or length check against the 26-character
    ''' column.
    ''' </summary>
    <XmlAttribute("Iban")> _
    Public Property Iban() As String
        Get
            Return GetColumnValue(Of String)(Columns.Iban)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Iban, value)
        End Set
    End Property

    ''' <summary>
    ''' Swift in the XML, SWIFT in the table. It is passed through unchanged, like Iban.
    ''' </summary>
    <XmlAttribute("Swift")> _
    Public Property Swift() As String
        Get
            Return GetColumnValue(Of String)(Columns.Swift)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Swift, value)
        End Set
    End Property


#End Region

#Region "ForeignKey Properties"


#End Region

#Region "Many To Many Helpers"


#End Region

#Region "ObjectDataSource support"


    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(varNumero As Integer, varNome As String, varPai As String, varMae As String, varSexo As String, varNascimento As DateTime, varBi As Integer, varData_Bi As DateTime, varResidencia As String, varTELEFONE1 As String, varTELEFONE2 As String, varTELEFONE3 As String, varFax As String, varEmail As String, varDeslocado As Boolean, varTempo_Percurso As Integer, varN_Benef As String, varFotografia As Boolean, varId_Servico_Social As Integer, varId_Naturalidade As Integer, varId_Nacionalidade As Integer, varId_Codigo_Postal As Integer, varCodigo_Deficiencia As Integer, varCodigo_Transporte As Integer, varCodigo_Nivel_Pai As Integer, varCodigo_Nivel_Mae As Integer, varCodigo_Socio_Pai As Integer, varCodigo_Socio_Mae As Integer, varId_Utilizador As Integer, varId_Posto As Integer, varData_Alt As DateTime, varHora_Alt As DateTime, varId_GrupoCultural As Integer, varId_NaturalidadePais As Integer, varObserv As String, varTelemovel As String, varId_Arquivo As Integer, varCodigo_Prof_Pai As Integer, varCodigo_Prof_Mae As Integer, varPassaporte As String, varCedula As String, varNElementosAgregado As Integer, varNFiscal As Integer, varNFiscalPAI As Integer, varNFiscalMAE As Integer, varId_Nacionalidade_Pai As Integer, varId_Nacionalidade_Mae As Integer, varId_Freguesia_Residencia As Integer, varId_SituacaoEmp_Pai As Integer, varId_SituacaoEmp_Mae As Integer, varId_Naturalidade_Mae As Integer, varId_Naturalidade_Pai As Integer, varFalecido_Pai As Boolean, varFalecido_Mae As Boolean, varSubsidioEntidade As Integer, varSubsidioNumero As String, varNib As String, varEmail_Pai As String, varEmail_Mae As String, varTelemovel_Pai As String, varTelemovel_Mae As String, varId_TipoDocIdent As Integer, varNArquivoMorto As String, varOutroDocIdent As String, varNumCC_Adicional As String, varIDMatriculaElectronica As Integer, varDataMatriculaElectronica As DateTime, varCriadoPorMatriculaElectronica As Boolean, varCodigo_Socio_Pai_CNP1994 As Integer, varCodigo_Socio_Mae_CNP1994 As Integer, varBi_Validade As DateTime, varOutroDocIdent_Validade As DateTime, varPassaporte_Validade As DateTime, varPaiNumDoc As String, varMaeNumDoc As String, varPaiValidade As DateTime, varMaeValidade As DateTime, varReduzTurma As Boolean, varIban As String, varSwift As String)
        ' A fresh Ident already carries the values SetDefaults gave it. Every column is then
        ' overwritten from the arguments.
        Dim item As New Ident()

        ' NUMERO is the primary key and is not auto-increment, so the caller must supply a number
        ' not already in the table.
        item.Numero = varNumero

        ' Strings go in as given. Nothing is accepted for every String parameter, since all the
        ' AnsiString columns are nullable.
        item.Nome = varNome

        item.Pai = varPai

        item.Mae = varMae

        item.Sexo = varSexo

        ' Date columns are stored exactly as passed. An unset DateTime argument is written as-is,
        ' not as NULL.
        item.Nascimento = varNascimento

        ' Example: passing 0 for varBi stores 0, and BiHasValue then reads True.
        item.Bi = varBi

        ' Example: passing New DateTime(1900, 1, 1) stores that date. Data_Bi reads it back the
        ' same as a NULL, but Data_BiHasValue is True.
        item.Data_Bi = varData_Bi

        item.Residencia = varResidencia

        item.TELEFONE1 = varTELEFONE1

        item.TELEFONE2 = varTELEFONE2

        item.TELEFONE3 = varTELEFONE3

        item.Fax = varFax

        item.Email = varEmail

        ' Deslocado, Fotografia and the two Falecido flags are non-nullable, so their Boolean
        ' arguments map directly onto the columns.
        item.Deslocado = varDeslocado

        item.Tempo_Percurso = varTempo_Percurso

        item.N_Benef = varN_Benef

        item.Fotografia = varFotografia

        ' Nullable integer columns are set through the non-nullable properties, so Insert stores 0
        ' rather than NULL when 0 is passed. NULL cannot be stored through this method.
        item.Id_Servico_Social = varId_Servico_Social

        item.Id_Naturalidade = varId_Naturalidade

        item.Id_Nacionalidade = varId_Nacionalidade

        item.Id_Codigo_Postal = varId_Codigo_Postal

        item.Codigo_Deficiencia = varCodigo_Deficiencia

        item.Codigo_Transporte = varCodigo_Transporte

        item.Codigo_Nivel_Pai = varCodigo_Nivel_Pai

        item.Codigo_Nivel_Mae = varCodigo_Nivel_Mae

        item.Codigo_Socio_Pai = varCodigo_Socio_Pai

        item.Codigo_Socio_Mae = varCodigo_Socio_Mae

        ' varId_Utilizador is stored as given. It is not filled from the user name passed to Save.
        item.Id_Utilizador = varId_Utilizador

        item.Id_Posto = varId_Posto

        item.Data_Alt = varData_Alt

        item.Hora_Alt = varHora_Alt

        item.Id_GrupoCultural = varId_GrupoCultural

        item.Id_NaturalidadePais = varId_NaturalidadePais

        item.Observ = varObserv

        item.Telemovel = varTelemovel

        item.Id_Arquivo = varId_Arquivo

        item.Codigo_Prof_Pai = varCodigo_Prof_Pai

        item.Codigo_Prof_Mae = varCodigo_Prof_Mae

        item.Passaporte = varPassaporte

        item.Cedula = varCedula

        item.NElementosAgregado = varNElementosAgregado

        item.NFiscal = varNFiscal

        item.NFiscalPAI = varNFiscalPAI

        item.NFiscalMAE = varNFiscalMAE

        item.Id_Nacionalidade_Pai = varId_Nacionalidade_Pai

        item.Id_Nacionalidade_Mae = varId_Nacionalidade_Mae

        item.Id_Freguesia_Residencia = varId_Freguesia_Residencia

        item.Id_SituacaoEmp_Pai = varId_SituacaoEmp_Pai

        item.Id_SituacaoEmp_Mae = varId_SituacaoEmp_Mae

        item.Id_Naturalidade_Mae = varId_Naturalidade_Mae

        item.Id_Naturalidade_Pai = varId_Naturalidade_Pai

        item.Falecido_Pai = varFalecido_Pai

        item.Falecido_Mae = varFalecido_Mae

        item.SubsidioEntidade = varSubsidioEntidade

        item.SubsidioNumero = varSubsidioNumero

        item.Nib = varNib

        item.Email_Pai = varEmail_Pai

        item.Email_Mae = varEmail_Mae

        item.Telemovel_Pai = varTelemovel_Pai

        item.Telemovel_Mae = varTelemovel_Mae

        item.Id_TipoDocIdent = varId_TipoDocIdent

        item.NArquivoMorto = varNArquivoMorto

        item.OutroDocIdent = varOutroDocIdent

        item.NumCC_Adicional = varNumCC_Adicional

        item.IDMatriculaElectronica = varIDMatriculaElectronica

        item.DataMatriculaElectronica = varDataMatriculaElectronica

        ' Passing False stores False, so this nullable column cannot be left NULL by Insert.
        item.CriadoPorMatriculaElectronica = varCriadoPorMatriculaElectronica

        item.Codigo_Socio_Pai_CNP1994 = varCodigo_Socio_Pai_CNP1994

        item.Codigo_Socio_Mae_CNP1994 = varCodigo_Socio_Mae_CNP1994

        item.Bi_Validade = varBi_Validade

        item.OutroDocIdent_Validade = varOutroDocIdent_Validade

        item.Passaporte_Validade = varPassaporte_Validade

        item.PaiNumDoc = varPaiNumDoc

        item.MaeNumDoc = varMaeNumDoc

        item.PaiValidade = varPaiValidade

        item.MaeValidade = varMaeValidade

        ' ReduzTurma likewise gets True or False from Insert, not NULL.
        item.ReduzTurma = varReduzTurma

        item.Iban = varIban

        ' Swift is the last of the 80 assignments. Any column added to the schema also needs a
        ' parameter and an assignment here and in Update, or Insert leaves it at its default.
        item.Swift = varSwift

        ' The acting user's name is handed to Save. Inside a web request it comes from the
        ' request's user; otherwise, as in a batch or service thread, it comes from the thread's
        ' principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(varNumero As Integer, varNome As String, varPai As String, varMae As String, varSexo As String, varNascimento As DateTime, varBi As Integer, varData_Bi As DateTime, varResidencia As String, varTELEFONE1 As String, varTELEFONE2 As String, varTELEFONE3 As String, varFax As String, varEmail As String, varDeslocado As Boolean, varTempo_Percurso As Integer, varN_Benef As String, varFotografia As Boolean, varId_Servico_Social As Integer, varId_Naturalidade As Integer, varId_Nacionalidade As Integer, varId_Codigo_Postal As Integer, varCodigo_Deficiencia As Integer, varCodigo_Transporte As Integer, varCodigo_Nivel_Pai As Integer, varCodigo_Nivel_Mae As Integer, varCodigo_Socio_Pai As Integer, varCodigo_Socio_Mae As Integer, varId_Utilizador As Integer, varId_Posto As Integer, varData_Alt As DateTime, varHora_Alt As DateTime, varId_GrupoCultural As Integer, varId_NaturalidadePais As Integer, varObserv As String, varTelemovel As String, varId_Arquivo As Integer, varCodigo_Prof_Pai As Integer, varCodigo_Prof_Mae As Integer, varPassaporte As String, varCedula As String, varNElementosAgregado As Integer, varNFiscal As Integer, varNFiscalPAI As Integer, varNFiscalMAE As Integer, varId_Nacionalidade_Pai As Integer, varId_Nacionalidade_Mae As Integer, varId_Freguesia_Residencia As Integer, varId_SituacaoEmp_Pai As Integer, varId_SituacaoEmp_Mae As Integer, varId_Naturalidade_Mae As Integer, varId_Naturalidade_Pai As Integer, varFalecido_Pai As Boolean, varFalecido_Mae As Boolean, varSubsidioEntidade As Integer, varSubsidioNumero As String, varNib As String, varEmail_Pai As String, varEmail_Mae As String, varTelemovel_Pai As String, varTelemovel_Mae As String, varId_TipoDocIdent As Integer, varNArquivoMorto As String, varOutroDocIdent As String, varNumCC_Adicional As String, varIDMatriculaElectronica As Integer, varDataMatriculaElectronica As DateTime, varCriadoPorMatriculaElectronica As Boolean, varCodigo_Socio_Pai_CNP1994 As Integer, varCodigo_Socio_Mae_CNP1994 As Integer, varBi_Validade As DateTime, varOutroDocIdent_Validade As DateTime, varPassaporte_Validade As DateTime, varPaiNumDoc As String, varMaeNumDoc As String, varPaiValidade As DateTime, varMaeValidade As DateTime, varReduzTurma As Boolean, varIban As String, varSwift As String)
        ' Does not read the existing row first. It builds a fresh object and writes all 80
        ' columns, so any argument left at 0, Nothing, False or a blank date replaces what is
        ' stored. A partial change must pass the current values of every other column.
        Dim item As New Ident()

        ' Numero picks the row to update. It is the WHERE key, not a changed value.
        item.Numero = varNumero

        item.Nome = varNome

        item.Pai = varPai

        item.Mae = varMae

        item.Sexo = varSexo

        item.Nascimento = varNascimento

        ' Example: a row whose BI is NULL, updated with varBi 0, ends up with BI = 0, so
        ' BiHasValue turns True afterwards.
        item.Bi = varBi

        item.Data_Bi = varData_Bi

        item.Residencia = varResidencia

        item.TELEFONE1 = varTELEFONE1

        item.TELEFONE2 = varTELEFONE2

        item.TELEFONE3 = varTELEFONE3

        item.Fax = varFax

        item.Email = varEmail

        ' Deslocado is overwritten as well, so passing False turns a stored True into False.
        item.Deslocado = varDeslocado

        item.Tempo_Percurso = varTempo_Percurso

        item.N_Benef = varN_Benef

        item.Fotografia = varFotografia

        item.Id_Servico_Social = varId_Servico_Social

        item.Id_Naturalidade = varId_Naturalidade

        item.Id_Nacionalidade = varId_Nacionalidade

        item.Id_Codigo_Postal = varId_Codigo_Postal

        item.Codigo_Deficiencia = varCodigo_Deficiencia

        item.Codigo_Transporte = varCodigo_Transporte

        item.Codigo_Nivel_Pai = varCodigo_Nivel_Pai

        item.Codigo_Nivel_Mae = varCodigo_Nivel_Mae

        item.Codigo_Socio_Pai = varCodigo_Socio_Pai

        item.Codigo_Socio_Mae = varCodigo_Socio_Mae

        ' Written as given. Save's user-name argument does not feed ID_Utilizador.
        item.Id_Utilizador = varId_Utilizador

        item.Id_Posto = varId_Posto

        item.Data_Alt = varData_Alt

        item.Hora_Alt = varHora_Alt

        item.Id_GrupoCultural = varId_GrupoCultural

        item.Id_NaturalidadePais = varId_NaturalidadePais

        item.Observ = varObserv

        item.Telemovel = varTelemovel

        item.Id_Arquivo = varId_Arquivo

        item.Codigo_Prof_Pai = varCodigo_Prof_Pai

        item.Codigo_Prof_Mae = varCodigo_Prof_Mae

        item.Passaporte = varPassaporte

        item.Cedula = varCedula

        item.NElementosAgregado = varNElementosAgregado

        item.NFiscal = varNFiscal

        item.NFiscalPAI = varNFiscalPAI

        item.NFiscalMAE = varNFiscalMAE

        item.Id_Nacionalidade_Pai = varId_Nacionalidade_Pai

        item.Id_Nacionalidade_Mae = varId_Nacionalidade_Mae

        item.Id_Freguesia_Residencia = varId_Freguesia_Residencia

        item.Id_SituacaoEmp_Pai = varId_SituacaoEmp_Pai

        item.Id_SituacaoEmp_Mae = varId_SituacaoEmp_Mae

        item.Id_Naturalidade_Mae = varId_Naturalidade_Mae

        item.Id_Naturalidade_Pai = varId_Naturalidade_Pai

        item.Falecido_Pai = varFalecido_Pai

        item.Falecido_Mae = varFalecido_Mae

        item.SubsidioEntidade = varSubsidioEntidade

        item.SubsidioNumero = varSubsidioNumero

        item.Nib = varNib

        item.Email_Pai = varEmail_Pai

        item.Email_Mae = varEmail_Mae

        item.Telemovel_Pai = varTelemovel_Pai

        item.Telemovel_Mae = varTelemovel_Mae

        item.Id_TipoDocIdent = varId_TipoDocIdent

        item.NArquivoMorto = varNArquivoMorto

        item.OutroDocIdent = varOutroDocIdent

        item.NumCC_Adicional = varNumCC_Adicional

        item.IDMatriculaElectronica = varIDMatriculaElectronica

        item.DataMatriculaElectronica = varDataMatriculaElectronica

        ' Update writes CriadoPorMatriculaElectronica and ReduzTurma as given. A row that held
        ' NULL there ends up False or True, never NULL.
        item.CriadoPorMatriculaElectronica = varCriadoPorMatriculaElectronica

        item.Codigo_Socio_Pai_CNP1994 = varCodigo_Socio_Pai_CNP1994

        item.Codigo_Socio_Mae_CNP1994 = varCodigo_Socio_Mae_CNP1994

        item.Bi_Validade = varBi_Validade

        item.OutroDocIdent_Validade = varOutroDocIdent_Validade

        item.Passaporte_Validade = varPassaporte_Validade

        item.PaiNumDoc = varPaiNumDoc

        item.MaeNumDoc = varMaeNumDoc

        item.PaiValidade = varPaiValidade

        item.MaeValidade = varMaeValidade

        item.ReduzTurma = varReduzTurma

        item.Iban = varIban

        ' Update must list the same columns as Insert. A column missing here is written with
        ' whatever default the fresh object carries.
        item.Swift = varSwift
        ' Clearing IsNew makes Save take the UPDATE path for the row with this Numero. It never
        ' inserts, even if no such row exists.
        item.IsNew = false

        ' Same choice of acting user name as in Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Every getter below goes through Schema, so calling one before any Ident exists still builds
    ''' the table first.
    ''' </summary>
    Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
        Get
            ' Columns are found by position, not by name. The order of Add calls in GetTableSchema
            ' must stay in step with these indexes. Inserting a column definition after NOME would
            ' make PaiColumn return the new column and shift every later getter by one.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
        Get
            ' Index 1: NOME, AnsiString with a 100-character limit.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 2: PAI.
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 3: MAE.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property SexoColumn() As TableSchema.TableColumn
        Get
            ' Index 4: SEXO, a one-character AnsiString.
            Return Schema.Columns(4)
        End Get
    End Property

    ''' <summary>
    ''' Index 5 is NASCIMENTO, the sixth Add call in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property NascimentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property BiColumn() As TableSchema.TableColumn
        Get
            ' Index 6: BI, nullable Int32.
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Data_BiColumn() As TableSchema.TableColumn
        Get
            ' Index 7: DATA_BI, nullable DateTime.
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property ResidenciaColumn() As TableSchema.TableColumn
        Get
            ' Index 8: RESIDENCIA, 255 characters.
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property TELEFONE1Column() As TableSchema.TableColumn
        Get
            ' Index 9: TELEFONE1, 20 characters.
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property TELEFONE2Column() As TableSchema.TableColumn
        Get
            ' Index 10: TELEFONE2, 15 characters.
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property TELEFONE3Column() As TableSchema.TableColumn
        Get
            ' Index 11: TELEFONE3, 15 characters.
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property FaxColumn() As TableSchema.TableColumn
        Get
            ' Index 12: FAX.
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
        Get
            ' Index 13: EMAIL, 50 characters.
            Return Schema.Columns(13)
        End Get
    End Property

    ''' <summary>
    ''' Index 14 is Deslocado, the fifteenth Add call.
    ''' </summary>
    Public Shared ReadOnly Property DeslocadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property Tempo_PercursoColumn() As TableSchema.TableColumn
        Get
            ' Index 15: Tempo_Percurso, nullable Int32 with default (0).
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property N_BenefColumn() As TableSchema.TableColumn
        Get
            ' Index 16: N_BENEF.
            Return Schema.Columns(16)
        End Get
    End Property

    Public Shared ReadOnly Property FotografiaColumn() As TableSchema.TableColumn
        Get
            ' Index 17: FOTOGRAFIA, non-nullable Boolean.
            Return Schema.Columns(17)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Servico_SocialColumn() As TableSchema.TableColumn
        Get
            ' Index 18: ID_Servico_Social.
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property Id_NaturalidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 19: ID_Naturalidade.
            Return Schema.Columns(19)
        End Get
    End Property

    Public Shared ReadOnly Property Id_NacionalidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 20: ID_Nacionalidade.
            Return Schema.Columns(20)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Codigo_PostalColumn() As TableSchema.TableColumn
        Get
            ' Index 21: ID_Codigo_Postal.
            Return Schema.Columns(21)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_DeficienciaColumn() As TableSchema.TableColumn
        Get
            ' Index 22: Codigo_deficiencia, spelled with a lower-case d in the schema.
            Return Schema.Columns(22)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_TransporteColumn() As TableSchema.TableColumn
        Get
            ' Index 23: Codigo_transporte.
            Return Schema.Columns(23)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Nivel_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 24: Codigo_Nivel_Pai.
            Return Schema.Columns(24)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Nivel_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 25: Codigo_Nivel_Mae.
            Return Schema.Columns(25)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Socio_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 26: Codigo_Socio_Pai.
            Return Schema.Columns(26)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Socio_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 27: Codigo_Socio_Mae.
            Return Schema.Columns(27)
        End Get
    End Property

    Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
        Get
            ' Index 28: ID_Utilizador.
            Return Schema.Columns(28)
        End Get
    End Property

    Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
        Get
            ' Index 29: ID_Posto.
            Return Schema.Columns(29)
        End Get
    End Property

    Public Shared ReadOnly Property Data_AltColumn() As TableSchema.TableColumn
        Get
            ' Index 30: Data_Alt.
            Return Schema.Columns(30)
        End Get
    End Property

    Public Shared ReadOnly Property Hora_AltColumn() As TableSchema.TableColumn
        Get
            ' Index 31: Hora_Alt.
            Return Schema.Columns(31)
        End Get
    End Property

    Public Shared ReadOnly Property Id_GrupoCulturalColumn() As TableSchema.TableColumn
        Get
            ' Index 32: ID_GrupoCultural.
            Return Schema.Columns(32)
        End Get
    End Property

    Public Shared ReadOnly Property Id_NaturalidadePaisColumn() As TableSchema.TableColumn
        Get
            ' Index 33: ID_NaturalidadePais.
            Return Schema.Columns(33)
        End Get
    End Property

    Public Shared ReadOnly Property ObservColumn() As TableSchema.TableColumn
        Get
            ' Index 34: Observ, 255 characters.
            Return Schema.Columns(34)
        End Get
    End Property

    Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
        Get
            ' Index 35: Telemovel.
            Return Schema.Columns(35)
        End Get
    End Property

    Public Shared ReadOnly Property Id_ArquivoColumn() As TableSchema.TableColumn
        Get
            ' Index 36: ID_Arquivo.
            Return Schema.Columns(36)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Prof_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 37: Codigo_Prof_Pai.
            Return Schema.Columns(37)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Prof_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 38: Codigo_Prof_Mae.
            Return Schema.Columns(38)
        End Get
    End Property

    Public Shared ReadOnly Property PassaporteColumn() As TableSchema.TableColumn
        Get
            ' Index 39: Passaporte.
            Return Schema.Columns(39)
        End Get
    End Property

    Public Shared ReadOnly Property CedulaColumn() As TableSchema.TableColumn
        Get
            ' Index 40: Cedula.
            Return Schema.Columns(40)
        End Get
    End Property

    Public Shared ReadOnly Property NElementosAgregadoColumn() As TableSchema.TableColumn
        Get
            ' Index 41: NElementosAgregado.
            Return Schema.Columns(41)
        End Get
    End Property

    Public Shared ReadOnly Property NFiscalColumn() As TableSchema.TableColumn
        Get
            ' Index 42: NFiscal.
            Return Schema.Columns(42)
        End Get
    End Property

    Public Shared ReadOnly Property NFiscalPAIColumn() As TableSchema.TableColumn
        Get
            ' Index 43: NFiscalPAI.
            Return Schema.Columns(43)
        End Get
    End Property

    Public Shared ReadOnly Property NFiscalMAEColumn() As TableSchema.TableColumn
        Get
            ' Index 44: NFiscalMAE.
            Return Schema.Columns(44)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Nacionalidade_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 45: ID_Nacionalidade_Pai.
            Return Schema.Columns(45)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Nacionalidade_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 46: ID_Nacionalidade_Mae.
            Return Schema.Columns(46)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Freguesia_ResidenciaColumn() As TableSchema.TableColumn
        Get
            ' Index 47: ID_Freguesia_Residencia.
            Return Schema.Columns(47)
        End Get
    End Property

    Public Shared ReadOnly Property Id_SituacaoEmp_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 48: ID_SituacaoEmp_Pai.
            Return Schema.Columns(48)
        End Get
    End Property

    Public Shared ReadOnly Property Id_SituacaoEmp_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 49: ID_SituacaoEmp_Mae.
            Return Schema.Columns(49)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Naturalidade_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 50: ID_Naturalidade_Mae, which comes before its Pai counterpart.
            Return Schema.Columns(50)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Naturalidade_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 51: ID_Naturalidade_Pai.
            Return Schema.Columns(51)
        End Get
    End Property

    ''' <summary>
    ''' Index 52 is Falecido_Pai. It and Falecido_Mae at 53 must stay adjacent in the Add order.
    ''' </summary>
    Public Shared ReadOnly Property Falecido_PaiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(52)
        End Get
    End Property

    Public Shared ReadOnly Property Falecido_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 53: Falecido_Mae.
            Return Schema.Columns(53)
        End Get
    End Property

    Public Shared ReadOnly Property SubsidioEntidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 54: SubsidioEntidade.
            Return Schema.Columns(54)
        End Get
    End Property

    Public Shared ReadOnly Property SubsidioNumeroColumn() As TableSchema.TableColumn
        Get
            ' Index 55: SubsidioNumero.
            Return Schema.Columns(55)
        End Get
    End Property

    Public Shared ReadOnly Property NibColumn() As TableSchema.TableColumn
        Get
            ' Index 56: NIB, 21 characters.
            Return Schema.Columns(56)
        End Get
    End Property

    Public Shared ReadOnly Property Email_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 57: EMAIL_Pai.
            Return Schema.Columns(57)
        End Get
    End Property

    Public Shared ReadOnly Property Email_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 58: EMAIL_Mae.
            Return Schema.Columns(58)
        End Get
    End Property

    Public Shared ReadOnly Property Telemovel_PaiColumn() As TableSchema.TableColumn
        Get
            ' Index 59: Telemovel_Pai.
            Return Schema.Columns(59)
        End Get
    End Property

    Public Shared ReadOnly Property Telemovel_MaeColumn() As TableSchema.TableColumn
        Get
            ' Index 60: Telemovel_Mae.
            Return Schema.Columns(60)
        End Get
    End Property

    Public Shared ReadOnly Property Id_TipoDocIdentColumn() As TableSchema.TableColumn
        Get
            ' Index 61: ID_TipoDocIdent.
            Return Schema.Columns(61)
        End Get
    End Property

    Public Shared ReadOnly Property NArquivoMortoColumn() As TableSchema.TableColumn
        Get
            ' Index 62: NArquivoMorto.
            Return Schema.Columns(62)
        End Get
    End Property

    Public Shared ReadOnly Property OutroDocIdentColumn() As TableSchema.TableColumn
        Get
            ' Index 63: OutroDocIdent, 32 characters.
            Return Schema.Columns(63)
        End Get
    End Property

    Public Shared ReadOnly Property NumCC_AdicionalColumn() As TableSchema.TableColumn
        Get
            ' Index 64: NumCC_Adicional, 10 characters.
            Return Schema.Columns(64)
        End Get
    End Property

    Public Shared ReadOnly Property IDMatriculaElectronicaColumn() As TableSchema.TableColumn
        Get
            ' Index 65: IDMatriculaElectronica.
            Return Schema.Columns(65)
        End Get
    End Property

    Public Shared ReadOnly Property DataMatriculaElectronicaColumn() As TableSchema.TableColumn
        Get
            ' Index 66: DataMatriculaElectronica.
            Return Schema.Columns(66)
        End Get
    End Property

    Public Shared ReadOnly Property CriadoPorMatriculaElectronicaColumn() As TableSchema.TableColumn
        Get
            ' Index 67: CriadoPorMatriculaElectronica, nullable Boolean.
            Return Schema.Columns(67)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Socio_Pai_CNP1994Column() As TableSchema.TableColumn
        Get
            ' Index 68: Codigo_Socio_Pai_CNP1994.
            Return Schema.Columns(68)
        End Get
    End Property

    Public Shared ReadOnly Property Codigo_Socio_Mae_CNP1994Column() As TableSchema.TableColumn
        Get
            ' Index 69: Codigo_Socio_Mae_CNP1994.
            Return Schema.Columns(69)
        End Get
    End Property

    Public Shared ReadOnly Property Bi_ValidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 70: BI_Validade.
            Return Schema.Columns(70)
        End Get
    End Property

    Public Shared ReadOnly Property OutroDocIdent_ValidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 71: OutroDocIdent_Validade.
            Return Schema.Columns(71)
        End Get
    End Property

    Public Shared ReadOnly Property Passaporte_ValidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 72: Passaporte_Validade.
            Return Schema.Columns(72)
        End Get
    End Property

    Public Shared ReadOnly Property PaiNumDocColumn() As TableSchema.TableColumn
        Get
            ' Index 73: PaiNumDoc.
            Return Schema.Columns(73)
        End Get
    End Property

    Public Shared ReadOnly Property MaeNumDocColumn() As TableSchema.TableColumn
        Get
            ' Index 74: MaeNumDoc.
            Return Schema.Columns(74)
        End Get
    End Property

    Public Shared ReadOnly Property PaiValidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 75: PaiValidade.
            Return Schema.Columns(75)
        End Get
    End Property

    Public Shared ReadOnly Property MaeValidadeColumn() As TableSchema.TableColumn
        Get
            ' Index 76: MaeValidade.
            Return Schema.Columns(76)
        End Get
    End Property

    ''' <summary>
    ''' Index 77 is ReduzTurma, third from the end of the Add calls.
    ''' </summary>
    Public Shared ReadOnly Property ReduzTurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(77)
        End Get
    End Property

    Public Shared ReadOnly Property IbanColumn() As TableSchema.TableColumn
        Get
            ' Index 78: IBAN, 26 characters.
            Return Schema.Columns(78)
        End Get
    End Property

    Public Shared ReadOnly Property SwiftColumn() As TableSchema.TableColumn
        Get
            ' Index 79 is the last of 80 columns. A column appended to the schema needs a new
            ' getter at index 80.
            Return Schema.Columns(79)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Holds the exact database column names used by every property getter and setter. Each string
    ''' must match the ColumnName given in GetTableSchema, including case and underscores.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member. Without this field
        ''' the type would hold only Shared members and would not compile.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' NUMERO, the primary key, is looked up through this name by every Numero access.
        ''' </summary>
        Public Shared Numero As String = "NUMERO"
        ''' <summary>
        ''' Used by the Nome property and must equal the ColumnName of the second Add.
        ''' </summary>
        Public Shared Nome As String = "NOME"
        ''' <summary>
        ''' Used by Pai. It matches the upper-case PAI in the schema.
        ''' </summary>
        Public Shared Pai As String = "PAI"
        ''' <summary>
        ''' Used by Mae. It matches MAE.
        ''' </summary>
        Public Shared Mae As String = "MAE"
        ''' <summary>
        ''' Used by Sexo. It matches SEXO.
        ''' </summary>
        Public Shared Sexo As String = "SEXO"
        ''' <summary>
        ''' Used by Nascimento and NascimentoHasValue.
        ''' </summary>
        Public Shared Nascimento As String = "NASCIMENTO"
        ''' <summary>
        ''' Used by Bi and BiHasValue.
        ''' </summary>
        Public Shared Bi As String = "BI"
        ''' <summary>
        ''' DATA_BI is upper case with an underscore, while the member is Data_Bi.
        ''' </summary>
        Public Shared Data_Bi As String = "DATA_BI"
        ''' <summary>
        ''' RESIDENCIA is upper case, while the member is Residencia.
        ''' </summary>
        Public Shared Residencia As String = "RESIDENCIA"
        ''' <summary>
        ''' TELEFONE1 has the same spelling as its member.
        ''' </summary>
        Public Shared TELEFONE1 As String = "TELEFONE1"
        Public Shared TELEFONE2 As String = "TELEFONE2"
        Public Shared TELEFONE3 As String = "TELEFONE3"
        ''' <summary>
        ''' FAX is upper case, while the member is Fax.
        ''' </summary>
        Public Shared Fax As String = "FAX"
        ''' <summary>
        ''' EMAIL is upper case, while the member is Email.
        ''' </summary>
        Public Shared Email As String = "EMAIL"
        ''' <summary>
        ''' Mixed case, matching ColumnName "Deslocado".
        ''' </summary>
        Public Shared Deslocado As String = "Deslocado"
        ''' <summary>
        ''' Tempo_Percurso has the same spelling as its member.
        ''' </summary>
        Public Shared Tempo_Percurso As String = "Tempo_Percurso"
        ''' <summary>
        ''' N_BENEF is upper case, while the member is N_Benef.
        ''' </summary>
        Public Shared N_Benef As String = "N_BENEF"
        ''' <summary>
        ''' FOTOGRAFIA is upper case, while the member is Fotografia.
        ''' </summary>
        Public Shared Fotografia As String = "FOTOGRAFIA"
        ''' <summary>
        ''' The string starts with upper-case ID_, while the member starts with Id_. The same holds
        ''' for the other Id_ members below.
        ''' </summary>
        Public Shared Id_Servico_Social As String = "ID_Servico_Social"
        Public Shared Id_Naturalidade As String = "ID_Naturalidade"
        Public Shared Id_Nacionalidade As String = "ID_Nacionalidade"
        Public Shared Id_Codigo_Postal As String = "ID_Codigo_Postal"
        ''' <summary>
        ''' The string is "Codigo_deficiencia" with a lower-case d, matching the schema, even though
        ''' the member and property are spelled Codigo_Deficiencia. Keep the string as the schema
        ''' has it, not as the member name.
        ''' </summary>
        Public Shared Codigo_Deficiencia As String = "Codigo_deficiencia"
        ''' <summary>
        ''' Lower-case "transporte" here too, matching ColumnName in the schema.
        ''' </summary>
        Public Shared Codigo_Transporte As String = "Codigo_transporte"
        ''' <summary>
        ''' Codigo_Nivel_Pai has the same spelling as its member.
        ''' </summary>
        Public Shared Codigo_Nivel_Pai As String = "Codigo_Nivel_Pai"
        Public Shared Codigo_Nivel_Mae As String = "Codigo_Nivel_Mae"
        Public Shared Codigo_Socio_Pai As String = "Codigo_Socio_Pai"
        Public Shared Codigo_Socio_Mae As String = "Codigo_Socio_Mae"
        ''' <summary>
        ''' ID_Utilizador, with the upper-case ID prefix.
        ''' </summary>
        Public Shared Id_Utilizador As String = "ID_Utilizador"
        Public Shared Id_Posto As String = "ID_Posto"
        Public Shared Data_Alt As String = "Data_Alt"
        Public Shared Hora_Alt As String = "Hora_Alt"
        ''' <summary>
        ''' ID_GrupoCultural.
        ''' </summary>
        Public Shared Id_GrupoCultural As String = "ID_GrupoCultural"
        ''' <summary>
        ''' ID_NaturalidadePais, with no underscore before Pais.
        ''' </summary>
        Public Shared Id_NaturalidadePais As String = "ID_NaturalidadePais"
        Public Shared Observ As String = "Observ"
        Public Shared Telemovel As String = "Telemovel"
        ''' <summary>
        ''' ID_Arquivo.
        ''' </summary>
        Public Shared Id_Arquivo As String = "ID_Arquivo"
        Public Shared Codigo_Prof_Pai As String = "Codigo_Prof_Pai"
        Public Shared Codigo_Prof_Mae As String = "Codigo_Prof_Mae"
        Public Shared Passaporte As String = "Passaporte"
        Public Shared Cedula As String = "Cedula"
        Public Shared NElementosAgregado As String = "NElementosAgregado"
        Public Shared NFiscal As String = "NFiscal"
        Public Shared NFiscalPAI As String = "NFiscalPAI"
        Public Shared NFiscalMAE As String = "NFiscalMAE"
        ''' <summary>
        ''' ID_Nacionalidade_Pai.
        ''' </summary>
        Public Shared Id_Nacionalidade_Pai As String = "ID_Nacionalidade_Pai"
        Public Shared Id_Nacionalidade_Mae As String = "ID_Nacionalidade_Mae"
        Public Shared Id_Freguesia_Residencia As String = "ID_Freguesia_Residencia"
        Public Shared Id_SituacaoEmp_Pai As String = "ID_SituacaoEmp_Pai"
        Public Shared Id_SituacaoEmp_Mae As String = "ID_SituacaoEmp_Mae"
        ''' <summary>
        ''' ID_Naturalidade_Mae, listed before its Pai counterpart as in the schema.
        ''' </summary>
        Public Shared Id_Naturalidade_Mae As String = "ID_Naturalidade_Mae"
        Public Shared Id_Naturalidade_Pai As String = "ID_Naturalidade_Pai"
        Public Shared Falecido_Pai As String = "Falecido_Pai"
        Public Shared Falecido_Mae As String = "Falecido_Mae"
        Public Shared SubsidioEntidade As String = "SubsidioEntidade"
        Public Shared SubsidioNumero As String = "SubsidioNumero"
        ''' <summary>
        ''' "NIB" in upper case while the member is Nib.
        ''' </summary>
        Public Shared Nib As String = "NIB"
        ''' <summary>
        ''' EMAIL_Pai, with an upper-case prefix, while the member is Email_Pai.
        ''' </summary>
        Public Shared Email_Pai As String = "EMAIL_Pai"
        ''' <summary>
        ''' EMAIL_Mae, the same pattern as EMAIL_Pai.
        ''' </summary>
        Public Shared Email_Mae As String = "EMAIL_Mae"
        Public Shared Telemovel_Pai As String = "Telemovel_Pai"
        Public Shared Telemovel_Mae As String = "Telemovel_Mae"
        ''' <summary>
        ''' ID_TipoDocIdent.
        ''' </summary>
        Public Shared Id_TipoDocIdent As String = "ID_TipoDocIdent"
        Public Shared NArquivoMorto As String = "NArquivoMorto"
        Public Shared OutroDocIdent As String = "OutroDocIdent"
        Public Shared NumCC_Adicional As String = "NumCC_Adicional"
        ''' <summary>
        ''' IDMatriculaElectronica, with no underscore, the same spelling as its member.
        ''' </summary>
        Public Shared IDMatriculaElectronica As String = "IDMatriculaElectronica"
        Public Shared DataMatriculaElectronica As String = "DataMatriculaElectronica"
        ''' <summary>
        ''' CriadoPorMatriculaElectronica, used by both the Boolean property and its HasValue flag.
        ''' </summary>
        Public Shared CriadoPorMatriculaElectronica As String = "CriadoPorMatriculaElectronica"
        Public Shared Codigo_Socio_Pai_CNP1994 As String = "Codigo_Socio_Pai_CNP1994"
        Public Shared Codigo_Socio_Mae_CNP1994 As String = "Codigo_Socio_Mae_CNP1994"
        ''' <summary>
        ''' The database name is "BI_Validade" while the member is Bi_Validade. The string is what
        ''' is sent to the database.
        ''' </summary>
        Public Shared Bi_Validade As String = "BI_Validade"
        Public Shared OutroDocIdent_Validade As String = "OutroDocIdent_Validade"
        Public Shared Passaporte_Validade As String = "Passaporte_Validade"
        Public Shared PaiNumDoc As String = "PaiNumDoc"
        Public Shared MaeNumDoc As String = "MaeNumDoc"
        Public Shared PaiValidade As String = "PaiValidade"
        Public Shared MaeValidade As String = "MaeValidade"
        ''' <summary>
        ''' ReduzTurma, used by both the Boolean property and its HasValue flag.
        ''' </summary>
        Public Shared ReduzTurma As String = "ReduzTurma"
        ''' <summary>
        ''' "IBAN" in upper case while the member is Iban. The Swift string below is upper case the
        ''' same way.
        ''' </summary>
        Public Shared Iban As String = "IBAN"
        ''' <summary>
        ''' SWIFT in upper case, while the member is Swift.
        ''' </summary>
        Public Shared Swift As String = "SWIFT"
    End Structure

#End Region

End Class
End Namespace
