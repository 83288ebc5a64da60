Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' ActiveRecord class which wraps the D_Configuracao table.
    ''' </summary>
    <Serializable()> _
    Public Class Configuracao
        Inherits ActiveRecord(Of Configuracao)
        ''' <summary>
        ''' Creates a record to be inserted. SetSQLProps must run first, because the defaults and
        ''' MarkNew rely on the shared table description.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            ' InitSetDefaults is the same call the keyID and column-name constructors make, so a
            ' new object and a loaded object start from identical defaults before their own values
            ' arrive.
            InitSetDefaults()
            ' Marking new comes after the defaults, so the flag describes the finished object.
            ' Insert relies on it to insert, and Update undoes it with IsNew = False before Save.
            MarkNew()
        End Sub


        ''' <summary>
        ''' Defaults are forced only when useDatabaseDefaults is True. With False, neither
        ''' ForceDefaults nor SetDefaults runs, so the columns start without the defaults that New()
        ''' applies.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            ' The schema is built on this path even when no defaults are wanted, because every
            ' property getter and setter looks up its column by name through it.
            SetSQLProps()
            ' True swaps InitSetDefaults for ForceDefaults. No branch of this constructor calls
            ' InitSetDefaults, so SetDefaults never runs here.
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            ' The object ends up flagged new in both branches, so a later Save on it takes the
            ' insert path, just as one built with New() would.
            MarkNew()
        End Sub

        ''' <summary>
        ''' Private and one call long. The parameterless, keyID and column-name constructors all go
        ''' through it, so the default-setting step for those three paths lives in this one place.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        ''' <summary>
        ''' Loads the row whose primary key is keyID. Defaults are applied first, so any column the
        ''' load fills in replaces them.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            ' keyID is an Object, so the caller's value reaches LoadByKey unconverted. The key
            ' column PK_Configuracao is declared Int32, so an Integer such as 7 matches its type.
            SetSQLProps()
            ' Defaults are laid down before the load, not after, so a value read from the row is
            ' never overwritten by a default.
            InitSetDefaults()
            ' No MarkNew follows the load, unlike New(). This constructor leaves the
            ' new-or-existing state to whatever LoadByKey sets.
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Loads by a stored column name, such as the strings in Columns, for example
        ''' Columns.Fk_Escola. The name must match a ColumnName declared in GetTableSchema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            ' Same three-step order as the keyID constructor: schema, then defaults, then the load
            ' that may replace them.
            SetSQLProps()
            InitSetDefaults()
            ' columnName is passed through unchanged. For a column whose stored name differs in
            ' case, such as SMTP, the string from Columns.Smtp gives the stored spelling. If
            ' several rows match columnValue, LoadByParam picks which one fills the object; this
            ' constructor does not.
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this before touching column values. The schema is built only
        ''' once, because GetTableSchema checks IsSchemaInitialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            ' Its single call means Schema, CreateQuery, the typed column properties and every
            ' constructor all reach the same IsSchemaInitialized check in GetTableSchema.
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Shared members such as CreateQuery and the typed column properties can run before any
        ''' instance is built. This builds the schema on demand in that case, so callers never
        ''' receive Nothing.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
            Get
                ' BaseSchema stays Nothing until the build block assigns tbl near its end. So when
                ' CreateQuery or a typed column property is the first use, the whole 58-column
                ' build happens here.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                ' Every later call returns the same table object. Columns(0) through Columns(57)
                ' in the Typed Columns region are read from it.
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' The table description is built only while IsSchemaInitialized is False, so repeated
        ''' constructor calls do not rebuild it. Column names, types, lengths and nullability here
        ''' must match the D_Configuracao table. The property getters, Columns and the typed column
        ''' indexes all depend on them.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' On a repeat call the whole block is skipped, so none of the Add calls run again and
            ' the description keeps one entry per column.
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim tbl As New TableSchema.Table("D_Configuracao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The collection starts empty, so each column's position is simply the order of
                ' the Add calls below: the first Add is index 0, the second index 1, and so on up
                ' to 57.
                tbl.Columns = New TableSchema.TableColumnCollection()
                ' Queries are built against dbo.D_Configuracao. A table in another schema would
                ' not be found under this description.
                tbl.SchemaName = "dbo"
                'columns

                Dim colvarPkConfiguracao As New TableSchema.TableColumn(tbl)
                ' The only column that is not nullable. It is auto-increment, so Insert never sets
                ' it and Update uses it to find the row. It is exposed as a plain Integer without
                ' a HasValue pair.
                colvarPkConfiguracao.ColumnName = "PK_Configuracao"
                ' Int32 matches the Integer that the Pk_Configuracao property reads with
                ' GetColumnValue(Of Integer) and that Update writes from varPk_Configuracao. The
                ' type here and the property type must change together.
                colvarPkConfiguracao.DataType = DbType.Int32
                ' A length of 0 is used for every Int32, Boolean and DateTime column in this
                ' table. Only the AnsiString columns carry a length, either 50 or 255.
                colvarPkConfiguracao.MaxLength = 0
                colvarPkConfiguracao.AutoIncrement = True
                colvarPkConfiguracao.IsNullable = False
                ' The single IsPrimaryKey column in the table. For example, Update with
                ' varPk_Configuracao = 3 writes to the row whose PK_Configuracao is 3 and to no
                ' other.
                colvarPkConfiguracao.IsPrimaryKey = True
                colvarPkConfiguracao.IsForeignKey = False
                colvarPkConfiguracao.IsReadOnly = False
                ' First Add call, so this column is Columns(0), the one Pk_ConfiguracaoColumn
                ' returns.
                tbl.Columns.Add(colvarPkConfiguracao)

                ' Nullable, and not flagged as a foreign key in this schema. Nothing in this class
                ' links the value to a school row or requires one.
                Dim colvarFkEscola As New TableSchema.TableColumn(tbl)
                colvarFkEscola.ColumnName = "FK_Escola"
                ' Int32 like the key, but the Fk_Escola property reads it as Nullable(Of Integer)
                ' so that NULL can fall back to 0.
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False
                ' Second Add call, index 1, which Fk_EscolaColumn reads.
                tbl.Columns.Add(colvarFkEscola)

                ' Like every Boolean column here, it allows NULL, so the stored value has three
                ' states: NULL, False and True. The property collapses NULL to False.
                Dim colvarNumeroNaPautaProcesso As New TableSchema.TableColumn(tbl)
                colvarNumeroNaPautaProcesso.ColumnName = "NumeroNaPautaProcesso"
                ' DbType.Boolean pairs with the Nullable(Of Boolean) reads in both
                ' NumeroNaPautaProcesso and NumeroNaPautaProcessoHasValue.
                colvarNumeroNaPautaProcesso.DataType = DbType.Boolean
                colvarNumeroNaPautaProcesso.MaxLength = 0
                colvarNumeroNaPautaProcesso.AutoIncrement = False
                colvarNumeroNaPautaProcesso.IsNullable = True
                colvarNumeroNaPautaProcesso.IsPrimaryKey = False
                colvarNumeroNaPautaProcesso.IsForeignKey = False
                colvarNumeroNaPautaProcesso.IsReadOnly = False
                ' Third Add call, index 2.
                tbl.Columns.Add(colvarNumeroNaPautaProcesso)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarTotalFaltasPorAnoLectivo As New TableSchema.TableColumn(tbl)
                colvarTotalFaltasPorAnoLectivo.ColumnName = "TotalFaltasPorAnoLectivo"
                ' Boolean like the column before it. The two flags sit side by side at indexes 2
                ' and 3.
                colvarTotalFaltasPorAnoLectivo.DataType = DbType.Boolean
                colvarTotalFaltasPorAnoLectivo.MaxLength = 0
                colvarTotalFaltasPorAnoLectivo.AutoIncrement = False
                colvarTotalFaltasPorAnoLectivo.IsNullable = True
                colvarTotalFaltasPorAnoLectivo.IsPrimaryKey = False
                colvarTotalFaltasPorAnoLectivo.IsForeignKey = False
                colvarTotalFaltasPorAnoLectivo.IsReadOnly = False
                ' Fourth Add call, index 3, read by TotalFaltasPorAnoLectivoColumn.
                tbl.Columns.Add(colvarTotalFaltasPorAnoLectivo)

                ' Non-Unicode text of at most 50 characters.
                Dim colvarServidorGestRec As New TableSchema.TableColumn(tbl)
                colvarServidorGestRec.ColumnName = "ServidorGestRec"
                ' The ServidorGestRec property is typed String and does no conversion of its own.
                ' The value goes to SetColumnValue as received.
                colvarServidorGestRec.DataType = DbType.AnsiString
                ' The 50 is declared here only. The property setter does not check it, so a
                ' 60-character string reaches SetColumnValue unchanged.
                colvarServidorGestRec.MaxLength = 50
                colvarServidorGestRec.AutoIncrement = False
                colvarServidorGestRec.IsNullable = True
                colvarServidorGestRec.IsPrimaryKey = False
                colvarServidorGestRec.IsForeignKey = False
                colvarServidorGestRec.IsReadOnly = False
                ' Fifth Add call, index 4.
                tbl.Columns.Add(colvarServidorGestRec)

                ' The stored name is "SMTP" in upper case, while the property and the Columns
                ' field are spelled Smtp. Queries must use Columns.Smtp or "SMTP".
                Dim colvarSmtp As New TableSchema.TableColumn(tbl)
                ' Changing this literal alone would leave Columns.Smtp pointing at the old name.
                ' The two strings must stay equal, character for character.
                colvarSmtp.ColumnName = "SMTP"
                colvarSmtp.DataType = DbType.AnsiString
                colvarSmtp.MaxLength = 50
                colvarSmtp.AutoIncrement = False
                colvarSmtp.IsNullable = True
                colvarSmtp.IsPrimaryKey = False
                colvarSmtp.IsForeignKey = False
                colvarSmtp.IsReadOnly = False
                ' Sixth Add call, index 5, which SmtpColumn reads.
                tbl.Columns.Add(colvarSmtp)

                ' Non-Unicode text of at most 50 characters. Nothing in this class ties it to
                ' SMTPUseDefaultCredentials.
                Dim colvarLoginSMTP As New TableSchema.TableColumn(tbl)
                ' Stored name and property name are identical here, so Columns.LoginSMTP, the XML
                ' attribute and the column all use "LoginSMTP".
                colvarLoginSMTP.ColumnName = "LoginSMTP"
                colvarLoginSMTP.DataType = DbType.AnsiString
                colvarLoginSMTP.MaxLength = 50
                colvarLoginSMTP.AutoIncrement = False
                colvarLoginSMTP.IsNullable = True
                colvarLoginSMTP.IsPrimaryKey = False
                colvarLoginSMTP.IsForeignKey = False
                colvarLoginSMTP.IsReadOnly = False
                ' Seventh Add call, index 6.
                tbl.Columns.Add(colvarLoginSMTP)

                ' Non-Unicode text of at most 50 characters, read and written as given through
                ' PasswSMTP.
                Dim colvarPasswSMTP As New TableSchema.TableColumn(tbl)
                ' Stored under the same name as the property and its XML attribute.
                colvarPasswSMTP.ColumnName = "PasswSMTP"
                colvarPasswSMTP.DataType = DbType.AnsiString
                colvarPasswSMTP.MaxLength = 50
                colvarPasswSMTP.AutoIncrement = False
                colvarPasswSMTP.IsNullable = True
                colvarPasswSMTP.IsPrimaryKey = False
                colvarPasswSMTP.IsForeignKey = False
                colvarPasswSMTP.IsReadOnly = False
                ' Eighth Add call, index 7.
                tbl.Columns.Add(colvarPasswSMTP)

                ' The default "(getdate())" is a SQL Server expression evaluated by the database.
                ' It applies only when the insert does not supply a value.
                Dim colvarCreatedOn As New TableSchema.TableColumn(tbl)
                colvarCreatedOn.ColumnName = "CreatedOn"
                ' DbType.DateTime pairs with the Nullable(Of DateTime) reads in CreatedOn and
                ' CreatedOnHasValue, which fall back to 1 January 1900 for NULL.
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                ' The default is held as the text of a SQL expression, and this class never
                ' evaluates it itself. Insert assigns CreatedOn from its argument on every call,
                ' so the object it saves never leaves the property unset.
                colvarCreatedOn.DefaultSetting = "(getdate())"
                ' Ninth Add call, index 8, the first of the four audit columns.
                tbl.Columns.Add(colvarCreatedOn)

                ' Non-Unicode text of at most 50 characters.
                Dim colvarCreatedBy As New TableSchema.TableColumn(tbl)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                ' Neither Insert nor Update fills this from the current user. The name taken from
                ' HttpContext or the thread principal goes to Save, while CreatedBy holds only
                ' varCreatedBy as given.
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                ' Tenth Add call, index 9.
                tbl.Columns.Add(colvarCreatedBy)

                ' The same "(getdate())" database default as CreatedOn, applied only when the
                ' insert leaves the column out.
                Dim colvarModifiedOn As New TableSchema.TableColumn(tbl)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                ' DateTime with the same 1 January 1900 fallback in its getter as CreatedOn.
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                ' As with CreatedOn, Insert and Update both assign this column from their
                ' arguments, so neither method leaves it unset on the object it saves.
                colvarModifiedOn.DefaultSetting = "(getdate())"
                ' Eleventh Add call, index 10.
                tbl.Columns.Add(colvarModifiedOn)

                ' Non-Unicode text of at most 50 characters.
                Dim colvarModifiedBy As New TableSchema.TableColumn(tbl)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                ' Holds whatever varModifiedBy carries. The user name passed to Save in Insert and
                ' Update is a separate argument, and this class does not copy it into this
                ' property.
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                ' Twelfth Add call, index 11, the last of the audit columns.
                tbl.Columns.Add(colvarModifiedBy)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarUsaProgramaDordazo As New TableSchema.TableColumn(tbl)
                colvarUsaProgramaDordazo.ColumnName = "UsaProgramaDordazo"
                ' Together with UsaProgramaGestRec, UsaProgramaGestRecP, UsaProgramaSIGE2 and
                ' UsaProgramaSIGE3, this forms a set of separate program flags. This class checks
                ' none of them against the others.
                colvarUsaProgramaDordazo.DataType = DbType.Boolean
                colvarUsaProgramaDordazo.MaxLength = 0
                colvarUsaProgramaDordazo.AutoIncrement = False
                colvarUsaProgramaDordazo.IsNullable = True
                colvarUsaProgramaDordazo.IsPrimaryKey = False
                colvarUsaProgramaDordazo.IsForeignKey = False
                colvarUsaProgramaDordazo.IsReadOnly = False
                ' Thirteenth Add call, index 12.
                tbl.Columns.Add(colvarUsaProgramaDordazo)

                ' Boolean and nullable. It is separate from UsaProgramaGestRecP, and nothing here
                ' makes the two exclusive.
                Dim colvarUsaProgramaGestRec As New TableSchema.TableColumn(tbl)
                colvarUsaProgramaGestRec.ColumnName = "UsaProgramaGestRec"
                ' A row can hold True in both this column and UsaProgramaGestRecP, False in both,
                ' or NULL in either.
                colvarUsaProgramaGestRec.DataType = DbType.Boolean
                colvarUsaProgramaGestRec.MaxLength = 0
                colvarUsaProgramaGestRec.AutoIncrement = False
                colvarUsaProgramaGestRec.IsNullable = True
                colvarUsaProgramaGestRec.IsPrimaryKey = False
                colvarUsaProgramaGestRec.IsForeignKey = False
                colvarUsaProgramaGestRec.IsReadOnly = False
                ' Index 13.
                tbl.Columns.Add(colvarUsaProgramaGestRec)

                ' Boolean and nullable. Independent of UsaProgramaGestRec.
                Dim colvarUsaProgramaGestRecP As New TableSchema.TableColumn(tbl)
                colvarUsaProgramaGestRecP.ColumnName = "UsaProgramaGestRecP"
                ' The trailing P is part of the stored name and must match
                ' Columns.UsaProgramaGestRecP exactly.
                colvarUsaProgramaGestRecP.DataType = DbType.Boolean
                colvarUsaProgramaGestRecP.MaxLength = 0
                colvarUsaProgramaGestRecP.AutoIncrement = False
                colvarUsaProgramaGestRecP.IsNullable = True
                colvarUsaProgramaGestRecP.IsPrimaryKey = False
                colvarUsaProgramaGestRecP.IsForeignKey = False
                colvarUsaProgramaGestRecP.IsReadOnly = False
                ' Index 14.
                tbl.Columns.Add(colvarUsaProgramaGestRecP)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarMarcacaoSumariosDiaria As New TableSchema.TableColumn(tbl)
                colvarMarcacaoSumariosDiaria.ColumnName = "MarcacaoSumariosDiaria"
                ' Read through Nullable(Of Boolean). A NULL here and a stored False both make
                ' MarcacaoSumariosDiaria return False.
                colvarMarcacaoSumariosDiaria.DataType = DbType.Boolean
                colvarMarcacaoSumariosDiaria.MaxLength = 0
                colvarMarcacaoSumariosDiaria.AutoIncrement = False
                colvarMarcacaoSumariosDiaria.IsNullable = True
                colvarMarcacaoSumariosDiaria.IsPrimaryKey = False
                colvarMarcacaoSumariosDiaria.IsForeignKey = False
                colvarMarcacaoSumariosDiaria.IsReadOnly = False
                ' Index 15.
                tbl.Columns.Add(colvarMarcacaoSumariosDiaria)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarSumariosObrigatoriosFaltas As New TableSchema.TableColumn(tbl)
                colvarSumariosObrigatoriosFaltas.ColumnName = "SumariosObrigatoriosFaltas"
                ' SumariosObrigatoriosFaltasHasValue is the only member that can tell NULL from
                ' False for this column.
                colvarSumariosObrigatoriosFaltas.DataType = DbType.Boolean
                colvarSumariosObrigatoriosFaltas.MaxLength = 0
                colvarSumariosObrigatoriosFaltas.AutoIncrement = False
                colvarSumariosObrigatoriosFaltas.IsNullable = True
                colvarSumariosObrigatoriosFaltas.IsPrimaryKey = False
                colvarSumariosObrigatoriosFaltas.IsForeignKey = False
                colvarSumariosObrigatoriosFaltas.IsReadOnly = False
                ' Index 16.
                tbl.Columns.Add(colvarSumariosObrigatoriosFaltas)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarOrdemNaturalModulos As New TableSchema.TableColumn(tbl)
                colvarOrdemNaturalModulos.ColumnName = "OrdemNaturalModulos"
                ' Same three stored states as every other flag here: NULL, False and True.
                colvarOrdemNaturalModulos.DataType = DbType.Boolean
                colvarOrdemNaturalModulos.MaxLength = 0
                colvarOrdemNaturalModulos.AutoIncrement = False
                colvarOrdemNaturalModulos.IsNullable = True
                colvarOrdemNaturalModulos.IsPrimaryKey = False
                colvarOrdemNaturalModulos.IsForeignKey = False
                colvarOrdemNaturalModulos.IsReadOnly = False
                ' Index 17.
                tbl.Columns.Add(colvarOrdemNaturalModulos)

                ' Boolean and nullable. Independent of OrdemPautasAlfabetica; this class does not
                ' enforce any combination of the two.
                Dim colvarOrdemTurmaPeloNumeroMatricula As New TableSchema.TableColumn(tbl)
                colvarOrdemTurmaPeloNumeroMatricula.ColumnName = "OrdemTurmaPeloNumeroMatricula"
                ' For example, a row with this True and OrdemPautasAlfabetica True is saved
                ' exactly as given, with neither value adjusted.
                colvarOrdemTurmaPeloNumeroMatricula.DataType = DbType.Boolean
                colvarOrdemTurmaPeloNumeroMatricula.MaxLength = 0
                colvarOrdemTurmaPeloNumeroMatricula.AutoIncrement = False
                colvarOrdemTurmaPeloNumeroMatricula.IsNullable = True
                colvarOrdemTurmaPeloNumeroMatricula.IsPrimaryKey = False
                colvarOrdemTurmaPeloNumeroMatricula.IsForeignKey = False
                colvarOrdemTurmaPeloNumeroMatricula.IsReadOnly = False
                ' Index 18.
                tbl.Columns.Add(colvarOrdemTurmaPeloNumeroMatricula)

                ' Non-Unicode text of up to 255 characters, longer than the 50 allowed for the
                ' other text settings.
                Dim colvarEnderecoHTTP As New TableSchema.TableColumn(tbl)
                colvarEnderecoHTTP.ColumnName = "EnderecoHTTP"
                ' Read and written as String by EnderecoHTTP, with no trimming or length check.
                colvarEnderecoHTTP.DataType = DbType.AnsiString
                ' The setter does not enforce this 255 either, so a 300-character value reaches
                ' SetColumnValue unchanged.
                colvarEnderecoHTTP.MaxLength = 255
                colvarEnderecoHTTP.AutoIncrement = False
                colvarEnderecoHTTP.IsNullable = True
                colvarEnderecoHTTP.IsPrimaryKey = False
                colvarEnderecoHTTP.IsForeignKey = False
                colvarEnderecoHTTP.IsReadOnly = False
                ' Index 19.
                tbl.Columns.Add(colvarEnderecoHTTP)

                ' Boolean and nullable. It is stored separately from EnderecoHTTP and does not
                ' depend on whether that text is set.
                Dim colvarMostraEnderecoHTTP As New TableSchema.TableColumn(tbl)
                colvarMostraEnderecoHTTP.ColumnName = "MostraEnderecoHTTP"
                ' Its getter returns False for NULL whether or not EnderecoHTTP holds text.
                colvarMostraEnderecoHTTP.DataType = DbType.Boolean
                colvarMostraEnderecoHTTP.MaxLength = 0
                colvarMostraEnderecoHTTP.AutoIncrement = False
                colvarMostraEnderecoHTTP.IsNullable = True
                colvarMostraEnderecoHTTP.IsPrimaryKey = False
                colvarMostraEnderecoHTTP.IsForeignKey = False
                colvarMostraEnderecoHTTP.IsReadOnly = False
                ' Index 20.
                tbl.Columns.Add(colvarMostraEnderecoHTTP)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarMostraLicencaNosRelatorios As New TableSchema.TableColumn(tbl)
                colvarMostraLicencaNosRelatorios.ColumnName = "MostraLicencaNosRelatorios"
                ' Read as Nullable(Of Boolean), with NULL mapped to False by
                ' MostraLicencaNosRelatorios.
                colvarMostraLicencaNosRelatorios.DataType = DbType.Boolean
                colvarMostraLicencaNosRelatorios.MaxLength = 0
                colvarMostraLicencaNosRelatorios.AutoIncrement = False
                colvarMostraLicencaNosRelatorios.IsNullable = True
                colvarMostraLicencaNosRelatorios.IsPrimaryKey = False
                colvarMostraLicencaNosRelatorios.IsForeignKey = False
                colvarMostraLicencaNosRelatorios.IsReadOnly = False
                ' Index 21.
                tbl.Columns.Add(colvarMostraLicencaNosRelatorios)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarProfessorPodeApagarSumario As New TableSchema.TableColumn(tbl)
                colvarProfessorPodeApagarSumario.ColumnName = "ProfessorPodeApagarSumario"
                ' Its sibling ProfessorPodeApagarFaltas sits at index 30 and is stored separately.
                ' Setting one never touches the other.
                colvarProfessorPodeApagarSumario.DataType = DbType.Boolean
                colvarProfessorPodeApagarSumario.MaxLength = 0
                colvarProfessorPodeApagarSumario.AutoIncrement = False
                colvarProfessorPodeApagarSumario.IsNullable = True
                colvarProfessorPodeApagarSumario.IsPrimaryKey = False
                colvarProfessorPodeApagarSumario.IsForeignKey = False
                colvarProfessorPodeApagarSumario.IsReadOnly = False
                ' Index 22.
                tbl.Columns.Add(colvarProfessorPodeApagarSumario)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarOrdemPautasAlfabetica As New TableSchema.TableColumn(tbl)
                colvarOrdemPautasAlfabetica.ColumnName = "OrdemPautasAlfabetica"
                ' Stored independently of OrdemTurmaPeloNumeroMatricula at index 18.
                colvarOrdemPautasAlfabetica.DataType = DbType.Boolean
                colvarOrdemPautasAlfabetica.MaxLength = 0
                colvarOrdemPautasAlfabetica.AutoIncrement = False
                colvarOrdemPautasAlfabetica.IsNullable = True
                colvarOrdemPautasAlfabetica.IsPrimaryKey = False
                colvarOrdemPautasAlfabetica.IsForeignKey = False
                colvarOrdemPautasAlfabetica.IsReadOnly = False
                ' Index 23.
                tbl.Columns.Add(colvarOrdemPautasAlfabetica)

                ' Int32 and nullable. The property reads NULL as 0, so a stored 0 and an unset
                ' column look the same without NumMinutosUmTempoHasValue.
                Dim colvarNumMinutosUmTempo As New TableSchema.TableColumn(tbl)
                colvarNumMinutosUmTempo.ColumnName = "NumMinutosUmTempo"
                ' Read as Nullable(Of Integer). A stored 45 reads as 45, and a NULL reads as 0.
                colvarNumMinutosUmTempo.DataType = DbType.Int32
                colvarNumMinutosUmTempo.MaxLength = 0
                colvarNumMinutosUmTempo.AutoIncrement = False
                colvarNumMinutosUmTempo.IsNullable = True
                colvarNumMinutosUmTempo.IsPrimaryKey = False
                colvarNumMinutosUmTempo.IsForeignKey = False
                colvarNumMinutosUmTempo.IsReadOnly = False
                ' Index 24. After PK_Configuracao and FK_Escola, this is the next Int32 column.
                tbl.Columns.Add(colvarNumMinutosUmTempo)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarSumariosPorHoraInicioFim As New TableSchema.TableColumn(tbl)
                colvarSumariosPorHoraInicioFim.ColumnName = "SumariosPorHoraInicioFim"
                ' The flag at index 29, SumariosPeloHorario, is separate, and both can be True on
                ' the same row.
                colvarSumariosPorHoraInicioFim.DataType = DbType.Boolean
                colvarSumariosPorHoraInicioFim.MaxLength = 0
                colvarSumariosPorHoraInicioFim.AutoIncrement = False
                colvarSumariosPorHoraInicioFim.IsNullable = True
                colvarSumariosPorHoraInicioFim.IsPrimaryKey = False
                colvarSumariosPorHoraInicioFim.IsForeignKey = False
                colvarSumariosPorHoraInicioFim.IsReadOnly = False
                ' Index 25.
                tbl.Columns.Add(colvarSumariosPorHoraInicioFim)

                ' Int32 and nullable. NULL reads as 0, the same as a stored limit of 0. Use
                ' NumeroMaximoDiasParaFazerSumarioHasValue to tell them apart.
                Dim colvarNumeroMaximoDiasParaFazerSumario As New TableSchema.TableColumn(tbl)
                colvarNumeroMaximoDiasParaFazerSumario.ColumnName = "NumeroMaximoDiasParaFazerSumario"
                ' For example, a stored 3 reads 3 with HasValue True, while NULL reads 0 with
                ' HasValue False.
                colvarNumeroMaximoDiasParaFazerSumario.DataType = DbType.Int32
                colvarNumeroMaximoDiasParaFazerSumario.MaxLength = 0
                colvarNumeroMaximoDiasParaFazerSumario.AutoIncrement = False
                colvarNumeroMaximoDiasParaFazerSumario.IsNullable = True
                colvarNumeroMaximoDiasParaFazerSumario.IsPrimaryKey = False
                colvarNumeroMaximoDiasParaFazerSumario.IsForeignKey = False
                colvarNumeroMaximoDiasParaFazerSumario.IsReadOnly = False
                ' Index 26.
                tbl.Columns.Add(colvarNumeroMaximoDiasParaFazerSumario)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarFaltasRecupParaLimiteFaltas As New TableSchema.TableColumn(tbl)
                colvarFaltasRecupParaLimiteFaltas.ColumnName = "FaltasRecupParaLimiteFaltas"
                ' Read through Nullable(Of Boolean), with NULL mapped to False.
                colvarFaltasRecupParaLimiteFaltas.DataType = DbType.Boolean
                colvarFaltasRecupParaLimiteFaltas.MaxLength = 0
                colvarFaltasRecupParaLimiteFaltas.AutoIncrement = False
                colvarFaltasRecupParaLimiteFaltas.IsNullable = True
                colvarFaltasRecupParaLimiteFaltas.IsPrimaryKey = False
                colvarFaltasRecupParaLimiteFaltas.IsForeignKey = False
                colvarFaltasRecupParaLimiteFaltas.IsReadOnly = False
                ' Index 27.
                tbl.Columns.Add(colvarFaltasRecupParaLimiteFaltas)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarUsarGamaIPs As New TableSchema.TableColumn(tbl)
                colvarUsarGamaIPs.ColumnName = "UsarGamaIPs"
                ' NULL and False both read as False through UsarGamaIPs.
                colvarUsarGamaIPs.DataType = DbType.Boolean
                colvarUsarGamaIPs.MaxLength = 0
                colvarUsarGamaIPs.AutoIncrement = False
                colvarUsarGamaIPs.IsNullable = True
                colvarUsarGamaIPs.IsPrimaryKey = False
                colvarUsarGamaIPs.IsForeignKey = False
                colvarUsarGamaIPs.IsReadOnly = False
                ' Index 28.
                tbl.Columns.Add(colvarUsarGamaIPs)

                ' Boolean and nullable. Independent of SumariosPorHoraInicioFim in this class.
                Dim colvarSumariosPeloHorario As New TableSchema.TableColumn(tbl)
                colvarSumariosPeloHorario.ColumnName = "SumariosPeloHorario"
                ' Read by SumariosPeloHorario with the same NULL-to-False fallback as the other
                ' flags.
                colvarSumariosPeloHorario.DataType = DbType.Boolean
                colvarSumariosPeloHorario.MaxLength = 0
                colvarSumariosPeloHorario.AutoIncrement = False
                colvarSumariosPeloHorario.IsNullable = True
                colvarSumariosPeloHorario.IsPrimaryKey = False
                colvarSumariosPeloHorario.IsForeignKey = False
                colvarSumariosPeloHorario.IsReadOnly = False
                ' Index 29.
                tbl.Columns.Add(colvarSumariosPeloHorario)

                ' Boolean and nullable. Independent of DTPodeApagarFaltas.
                Dim colvarProfessorPodeApagarFaltas As New TableSchema.TableColumn(tbl)
                colvarProfessorPodeApagarFaltas.ColumnName = "ProfessorPodeApagarFaltas"
                ' DTPodeApagarFaltas at index 44 holds a separate value, so a row may allow one
                ' and not the other.
                colvarProfessorPodeApagarFaltas.DataType = DbType.Boolean
                colvarProfessorPodeApagarFaltas.MaxLength = 0
                colvarProfessorPodeApagarFaltas.AutoIncrement = False
                colvarProfessorPodeApagarFaltas.IsNullable = True
                colvarProfessorPodeApagarFaltas.IsPrimaryKey = False
                colvarProfessorPodeApagarFaltas.IsForeignKey = False
                colvarProfessorPodeApagarFaltas.IsReadOnly = False
                ' Index 30.
                tbl.Columns.Add(colvarProfessorPodeApagarFaltas)

                ' Stored as text of up to 50 characters, not as a number. A port such as 587 is
                ' held as "587", and callers must convert it themselves.
                Dim colvarPortaSMTP As New TableSchema.TableColumn(tbl)
                colvarPortaSMTP.ColumnName = "PortaSMTP"
                ' The property is a String, so values such as "25" or "587" arrive as text. A
                ' non-numeric string is stored just the same.
                colvarPortaSMTP.DataType = DbType.AnsiString
                colvarPortaSMTP.MaxLength = 50
                colvarPortaSMTP.AutoIncrement = False
                colvarPortaSMTP.IsNullable = True
                colvarPortaSMTP.IsPrimaryKey = False
                colvarPortaSMTP.IsForeignKey = False
                colvarPortaSMTP.IsReadOnly = False
                ' Index 31.
                tbl.Columns.Add(colvarPortaSMTP)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarSMTPEnableSSL As New TableSchema.TableColumn(tbl)
                colvarSMTPEnableSSL.ColumnName = "SMTPEnableSSL"
                ' A row never saved with this flag keeps NULL, which SMTPEnableSSL reads as False.
                colvarSMTPEnableSSL.DataType = DbType.Boolean
                colvarSMTPEnableSSL.MaxLength = 0
                colvarSMTPEnableSSL.AutoIncrement = False
                colvarSMTPEnableSSL.IsNullable = True
                colvarSMTPEnableSSL.IsPrimaryKey = False
                colvarSMTPEnableSSL.IsForeignKey = False
                colvarSMTPEnableSSL.IsReadOnly = False
                ' Index 32.
                tbl.Columns.Add(colvarSMTPEnableSSL)

                ' Boolean and nullable. LoginSMTP and PasswSMTP are stored whatever this flag
                ' holds.
                Dim colvarSMTPUseDefaultCredentials As New TableSchema.TableColumn(tbl)
                colvarSMTPUseDefaultCredentials.ColumnName = "SMTPUseDefaultCredentials"
                ' Read as Nullable(Of Boolean), with NULL mapped to False.
                colvarSMTPUseDefaultCredentials.DataType = DbType.Boolean
                colvarSMTPUseDefaultCredentials.MaxLength = 0
                colvarSMTPUseDefaultCredentials.AutoIncrement = False
                colvarSMTPUseDefaultCredentials.IsNullable = True
                colvarSMTPUseDefaultCredentials.IsPrimaryKey = False
                colvarSMTPUseDefaultCredentials.IsForeignKey = False
                colvarSMTPUseDefaultCredentials.IsReadOnly = False
                ' Index 33.
                tbl.Columns.Add(colvarSMTPUseDefaultCredentials)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarMostraConfigSMTP As New TableSchema.TableColumn(tbl)
                colvarMostraConfigSMTP.ColumnName = "MostraConfigSMTP"
                ' Closes the run of SMTP-related columns that starts with PortaSMTP at index 31.
                colvarMostraConfigSMTP.DataType = DbType.Boolean
                colvarMostraConfigSMTP.MaxLength = 0
                colvarMostraConfigSMTP.AutoIncrement = False
                colvarMostraConfigSMTP.IsNullable = True
                colvarMostraConfigSMTP.IsPrimaryKey = False
                colvarMostraConfigSMTP.IsForeignKey = False
                colvarMostraConfigSMTP.IsReadOnly = False
                ' Index 34.
                tbl.Columns.Add(colvarMostraConfigSMTP)

                ' Boolean and nullable. UsaProgramaSIGE2 and UsaProgramaSIGE3 are separate flags,
                ' and both may be True at once.
                Dim colvarUsaProgramaSIGE2 As New TableSchema.TableColumn(tbl)
                colvarUsaProgramaSIGE2.ColumnName = "UsaProgramaSIGE2"
                ' Read through Nullable(Of Boolean) by UsaProgramaSIGE2.
                colvarUsaProgramaSIGE2.DataType = DbType.Boolean
                colvarUsaProgramaSIGE2.MaxLength = 0
                colvarUsaProgramaSIGE2.AutoIncrement = False
                colvarUsaProgramaSIGE2.IsNullable = True
                colvarUsaProgramaSIGE2.IsPrimaryKey = False
                colvarUsaProgramaSIGE2.IsForeignKey = False
                colvarUsaProgramaSIGE2.IsReadOnly = False
                ' Index 35.
                tbl.Columns.Add(colvarUsaProgramaSIGE2)

                ' Boolean and nullable. Independent of UsaProgramaSIGE2 and of whether
                ' WebServiceSIGE3 holds text.
                Dim colvarUsaProgramaSIGE3 As New TableSchema.TableColumn(tbl)
                colvarUsaProgramaSIGE3.ColumnName = "UsaProgramaSIGE3"
                ' Its getter does not look at WebServiceSIGE3.
                colvarUsaProgramaSIGE3.DataType = DbType.Boolean
                colvarUsaProgramaSIGE3.MaxLength = 0
                colvarUsaProgramaSIGE3.AutoIncrement = False
                colvarUsaProgramaSIGE3.IsNullable = True
                colvarUsaProgramaSIGE3.IsPrimaryKey = False
                colvarUsaProgramaSIGE3.IsForeignKey = False
                colvarUsaProgramaSIGE3.IsReadOnly = False
                ' Index 36.
                tbl.Columns.Add(colvarUsaProgramaSIGE3)

                ' Non-Unicode text of up to 255 characters.
                Dim colvarWebServiceSIGE3 As New TableSchema.TableColumn(tbl)
                colvarWebServiceSIGE3.ColumnName = "WebServiceSIGE3"
                ' Read and written as String, with no conversion.
                colvarWebServiceSIGE3.DataType = DbType.AnsiString
                ' The setter does not check this 255 limit, so a longer string reaches
                ' SetColumnValue unchanged.
                colvarWebServiceSIGE3.MaxLength = 255
                colvarWebServiceSIGE3.AutoIncrement = False
                colvarWebServiceSIGE3.IsNullable = True
                colvarWebServiceSIGE3.IsPrimaryKey = False
                colvarWebServiceSIGE3.IsForeignKey = False
                colvarWebServiceSIGE3.IsReadOnly = False
                ' Index 37.
                tbl.Columns.Add(colvarWebServiceSIGE3)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarDCPodeMexerSumarios As New TableSchema.TableColumn(tbl)
                colvarDCPodeMexerSumarios.ColumnName = "DCPodeMexerSumarios"
                ' Follows the usual NULL-to-False read.
                colvarDCPodeMexerSumarios.DataType = DbType.Boolean
                colvarDCPodeMexerSumarios.MaxLength = 0
                colvarDCPodeMexerSumarios.AutoIncrement = False
                colvarDCPodeMexerSumarios.IsNullable = True
                colvarDCPodeMexerSumarios.IsPrimaryKey = False
                colvarDCPodeMexerSumarios.IsForeignKey = False
                colvarDCPodeMexerSumarios.IsReadOnly = False
                ' Index 38.
                tbl.Columns.Add(colvarDCPodeMexerSumarios)

                ' Boolean and nullable. Independent of DTPodeApagarFaltas.
                Dim colvarDTPodeMarcarFaltas As New TableSchema.TableColumn(tbl)
                colvarDTPodeMarcarFaltas.ColumnName = "DTPodeMarcarFaltas"
                ' Stored separately from DTPodeApagarFaltas at index 44, so a row may allow
                ' marking and not deleting.
                colvarDTPodeMarcarFaltas.DataType = DbType.Boolean
                colvarDTPodeMarcarFaltas.MaxLength = 0
                colvarDTPodeMarcarFaltas.AutoIncrement = False
                colvarDTPodeMarcarFaltas.IsNullable = True
                colvarDTPodeMarcarFaltas.IsPrimaryKey = False
                colvarDTPodeMarcarFaltas.IsForeignKey = False
                colvarDTPodeMarcarFaltas.IsReadOnly = False
                ' Index 39.
                tbl.Columns.Add(colvarDTPodeMarcarFaltas)

                ' Int32 and nullable. NULL reads as 0. This value and
                ' NumeroMaximoDiasParaFazerSumario are stored independently.
                Dim colvarNumeroMaximoMinutosParaFazerSumario As New TableSchema.TableColumn(tbl)
                colvarNumeroMaximoMinutosParaFazerSumario.ColumnName = "NumeroMaximoMinutosParaFazerSumario"
                ' For example, a stored 30 reads 30 and NULL reads 0. The day limit and this
                ' minute limit can both be set on the same row.
                colvarNumeroMaximoMinutosParaFazerSumario.DataType = DbType.Int32
                colvarNumeroMaximoMinutosParaFazerSumario.MaxLength = 0
                colvarNumeroMaximoMinutosParaFazerSumario.AutoIncrement = False
                colvarNumeroMaximoMinutosParaFazerSumario.IsNullable = True
                colvarNumeroMaximoMinutosParaFazerSumario.IsPrimaryKey = False
                colvarNumeroMaximoMinutosParaFazerSumario.IsForeignKey = False
                colvarNumeroMaximoMinutosParaFazerSumario.IsReadOnly = False
                ' Index 40.
                tbl.Columns.Add(colvarNumeroMaximoMinutosParaFazerSumario)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarDCMexeHabilitacoes As New TableSchema.TableColumn(tbl)
                colvarDCMexeHabilitacoes.ColumnName = "DCMexeHabilitacoes"
                ' Read as Nullable(Of Boolean).
                colvarDCMexeHabilitacoes.DataType = DbType.Boolean
                colvarDCMexeHabilitacoes.MaxLength = 0
                colvarDCMexeHabilitacoes.AutoIncrement = False
                colvarDCMexeHabilitacoes.IsNullable = True
                colvarDCMexeHabilitacoes.IsPrimaryKey = False
                colvarDCMexeHabilitacoes.IsForeignKey = False
                colvarDCMexeHabilitacoes.IsReadOnly = False
                ' Index 41.
                tbl.Columns.Add(colvarDCMexeHabilitacoes)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarLimitarSumariosAosTemposModulos As New TableSchema.TableColumn(tbl)
                colvarLimitarSumariosAosTemposModulos.ColumnName = "LimitarSumariosAosTemposModulos"
                ' NULL reads as False through LimitarSumariosAosTemposModulos.
                colvarLimitarSumariosAosTemposModulos.DataType = DbType.Boolean
                colvarLimitarSumariosAosTemposModulos.MaxLength = 0
                colvarLimitarSumariosAosTemposModulos.AutoIncrement = False
                colvarLimitarSumariosAosTemposModulos.IsNullable = True
                colvarLimitarSumariosAosTemposModulos.IsPrimaryKey = False
                colvarLimitarSumariosAosTemposModulos.IsForeignKey = False
                colvarLimitarSumariosAosTemposModulos.IsReadOnly = False
                ' Index 42.
                tbl.Columns.Add(colvarLimitarSumariosAosTemposModulos)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarConfigurarTipoSumario As New TableSchema.TableColumn(tbl)
                colvarConfigurarTipoSumario.ColumnName = "ConfigurarTipoSumario"
                ' NULL reads as False through ConfigurarTipoSumario.
                colvarConfigurarTipoSumario.DataType = DbType.Boolean
                colvarConfigurarTipoSumario.MaxLength = 0
                colvarConfigurarTipoSumario.AutoIncrement = False
                colvarConfigurarTipoSumario.IsNullable = True
                colvarConfigurarTipoSumario.IsPrimaryKey = False
                colvarConfigurarTipoSumario.IsForeignKey = False
                colvarConfigurarTipoSumario.IsReadOnly = False
                ' Index 43.
                tbl.Columns.Add(colvarConfigurarTipoSumario)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarDTPodeApagarFaltas As New TableSchema.TableColumn(tbl)
                colvarDTPodeApagarFaltas.ColumnName = "DTPodeApagarFaltas"
                ' Independent of ProfessorPodeApagarFaltas at index 30 and of DTPodeMarcarFaltas
                ' at index 39.
                colvarDTPodeApagarFaltas.DataType = DbType.Boolean
                colvarDTPodeApagarFaltas.MaxLength = 0
                colvarDTPodeApagarFaltas.AutoIncrement = False
                colvarDTPodeApagarFaltas.IsNullable = True
                colvarDTPodeApagarFaltas.IsPrimaryKey = False
                colvarDTPodeApagarFaltas.IsForeignKey = False
                colvarDTPodeApagarFaltas.IsReadOnly = False
                ' Index 44.
                tbl.Columns.Add(colvarDTPodeApagarFaltas)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarProfessorPodeMudarModuloSumario As New TableSchema.TableColumn(tbl)
                colvarProfessorPodeMudarModuloSumario.ColumnName = "ProfessorPodeMudarModuloSumario"
                ' Read as Nullable(Of Boolean).
                colvarProfessorPodeMudarModuloSumario.DataType = DbType.Boolean
                colvarProfessorPodeMudarModuloSumario.MaxLength = 0
                colvarProfessorPodeMudarModuloSumario.AutoIncrement = False
                colvarProfessorPodeMudarModuloSumario.IsNullable = True
                colvarProfessorPodeMudarModuloSumario.IsPrimaryKey = False
                colvarProfessorPodeMudarModuloSumario.IsForeignKey = False
                colvarProfessorPodeMudarModuloSumario.IsReadOnly = False
                ' Index 45.
                tbl.Columns.Add(colvarProfessorPodeMudarModuloSumario)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarAnoCurricular123 As New TableSchema.TableColumn(tbl)
                ' The digits are part of the stored name, and Columns.AnoCurricular123 must carry
                ' them unchanged.
                colvarAnoCurricular123.ColumnName = "AnoCurricular123"
                colvarAnoCurricular123.DataType = DbType.Boolean
                colvarAnoCurricular123.MaxLength = 0
                colvarAnoCurricular123.AutoIncrement = False
                colvarAnoCurricular123.IsNullable = True
                colvarAnoCurricular123.IsPrimaryKey = False
                colvarAnoCurricular123.IsForeignKey = False
                colvarAnoCurricular123.IsReadOnly = False
                ' Index 46.
                tbl.Columns.Add(colvarAnoCurricular123)

                ' Boolean and nullable. Independent of UsaObjetivosDeAvaliacao.
                Dim colvarUsaCriteriosAvaliacao As New TableSchema.TableColumn(tbl)
                colvarUsaCriteriosAvaliacao.ColumnName = "UsaCriteriosAvaliacao"
                ' Independent of UsaObjetivosDeAvaliacao at index 54.
                colvarUsaCriteriosAvaliacao.DataType = DbType.Boolean
                colvarUsaCriteriosAvaliacao.MaxLength = 0
                colvarUsaCriteriosAvaliacao.AutoIncrement = False
                colvarUsaCriteriosAvaliacao.IsNullable = True
                colvarUsaCriteriosAvaliacao.IsPrimaryKey = False
                colvarUsaCriteriosAvaliacao.IsForeignKey = False
                colvarUsaCriteriosAvaliacao.IsReadOnly = False
                ' Index 47.
                tbl.Columns.Add(colvarUsaCriteriosAvaliacao)

                ' Non-Unicode text of up to 255 characters.
                Dim colvarTextoInicialCertidaoHabilitacoes As New TableSchema.TableColumn(tbl)
                colvarTextoInicialCertidaoHabilitacoes.ColumnName = "TextoInicialCertidaoHabilitacoes"
                ' Read and written as String. The property does not check the 255 limit.
                colvarTextoInicialCertidaoHabilitacoes.DataType = DbType.AnsiString
                colvarTextoInicialCertidaoHabilitacoes.MaxLength = 255
                colvarTextoInicialCertidaoHabilitacoes.AutoIncrement = False
                colvarTextoInicialCertidaoHabilitacoes.IsNullable = True
                colvarTextoInicialCertidaoHabilitacoes.IsPrimaryKey = False
                colvarTextoInicialCertidaoHabilitacoes.IsForeignKey = False
                colvarTextoInicialCertidaoHabilitacoes.IsReadOnly = False
                ' Index 48.
                tbl.Columns.Add(colvarTextoInicialCertidaoHabilitacoes)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarDCMexeAreaAdministrativa As New TableSchema.TableColumn(tbl)
                colvarDCMexeAreaAdministrativa.ColumnName = "DCMexeAreaAdministrativa"
                ' NULL reads as False through DCMexeAreaAdministrativa.
                colvarDCMexeAreaAdministrativa.DataType = DbType.Boolean
                colvarDCMexeAreaAdministrativa.MaxLength = 0
                colvarDCMexeAreaAdministrativa.AutoIncrement = False
                colvarDCMexeAreaAdministrativa.IsNullable = True
                colvarDCMexeAreaAdministrativa.IsPrimaryKey = False
                colvarDCMexeAreaAdministrativa.IsForeignKey = False
                colvarDCMexeAreaAdministrativa.IsReadOnly = False
                ' Index 49.
                tbl.Columns.Add(colvarDCMexeAreaAdministrativa)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarAreaGestaoAcessoTodosDocentes As New TableSchema.TableColumn(tbl)
                colvarAreaGestaoAcessoTodosDocentes.ColumnName = "AreaGestaoAcessoTodosDocentes"
                ' NULL reads as False through AreaGestaoAcessoTodosDocentes.
                colvarAreaGestaoAcessoTodosDocentes.DataType = DbType.Boolean
                colvarAreaGestaoAcessoTodosDocentes.MaxLength = 0
                colvarAreaGestaoAcessoTodosDocentes.AutoIncrement = False
                colvarAreaGestaoAcessoTodosDocentes.IsNullable = True
                colvarAreaGestaoAcessoTodosDocentes.IsPrimaryKey = False
                colvarAreaGestaoAcessoTodosDocentes.IsForeignKey = False
                colvarAreaGestaoAcessoTodosDocentes.IsReadOnly = False
                ' Index 50.
                tbl.Columns.Add(colvarAreaGestaoAcessoTodosDocentes)

                ' Boolean and nullable. Independent of SumariosPAPPorAluno.
                Dim colvarSumariosFCTPorAluno As New TableSchema.TableColumn(tbl)
                colvarSumariosFCTPorAluno.ColumnName = "SumariosFCTPorAluno"
                ' Stored next to SumariosPAPPorAluno, which takes index 52.
                colvarSumariosFCTPorAluno.DataType = DbType.Boolean
                colvarSumariosFCTPorAluno.MaxLength = 0
                colvarSumariosFCTPorAluno.AutoIncrement = False
                colvarSumariosFCTPorAluno.IsNullable = True
                colvarSumariosFCTPorAluno.IsPrimaryKey = False
                colvarSumariosFCTPorAluno.IsForeignKey = False
                colvarSumariosFCTPorAluno.IsReadOnly = False
                ' Index 51.
                tbl.Columns.Add(colvarSumariosFCTPorAluno)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarSumariosPAPPorAluno As New TableSchema.TableColumn(tbl)
                colvarSumariosPAPPorAluno.ColumnName = "SumariosPAPPorAluno"
                ' NULL reads as False through SumariosPAPPorAluno.
                colvarSumariosPAPPorAluno.DataType = DbType.Boolean
                colvarSumariosPAPPorAluno.MaxLength = 0
                colvarSumariosPAPPorAluno.AutoIncrement = False
                colvarSumariosPAPPorAluno.IsNullable = True
                colvarSumariosPAPPorAluno.IsPrimaryKey = False
                colvarSumariosPAPPorAluno.IsForeignKey = False
                colvarSumariosPAPPorAluno.IsReadOnly = False
                ' Index 52.
                tbl.Columns.Add(colvarSumariosPAPPorAluno)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarAutorizacaoNotasPeloDT As New TableSchema.TableColumn(tbl)
                colvarAutorizacaoNotasPeloDT.ColumnName = "AutorizacaoNotasPeloDT"
                ' NULL reads as False through AutorizacaoNotasPeloDT.
                colvarAutorizacaoNotasPeloDT.DataType = DbType.Boolean
                colvarAutorizacaoNotasPeloDT.MaxLength = 0
                colvarAutorizacaoNotasPeloDT.AutoIncrement = False
                colvarAutorizacaoNotasPeloDT.IsNullable = True
                colvarAutorizacaoNotasPeloDT.IsPrimaryKey = False
                colvarAutorizacaoNotasPeloDT.IsForeignKey = False
                colvarAutorizacaoNotasPeloDT.IsReadOnly = False
                ' Index 53.
                tbl.Columns.Add(colvarAutorizacaoNotasPeloDT)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarUsaObjetivosDeAvaliacao As New TableSchema.TableColumn(tbl)
                colvarUsaObjetivosDeAvaliacao.ColumnName = "UsaObjetivosDeAvaliacao"
                ' Independent of UsaCriteriosAvaliacao at index 47.
                colvarUsaObjetivosDeAvaliacao.DataType = DbType.Boolean
                colvarUsaObjetivosDeAvaliacao.MaxLength = 0
                colvarUsaObjetivosDeAvaliacao.AutoIncrement = False
                colvarUsaObjetivosDeAvaliacao.IsNullable = True
                colvarUsaObjetivosDeAvaliacao.IsPrimaryKey = False
                colvarUsaObjetivosDeAvaliacao.IsForeignKey = False
                colvarUsaObjetivosDeAvaliacao.IsReadOnly = False
                ' Index 54.
                tbl.Columns.Add(colvarUsaObjetivosDeAvaliacao)

                ' Int32 and nullable. NULL reads as 0, so 0 cannot be told from an unset value
                ' without TipoMXPortaria235HasValue.
                Dim colvarTipoMXPortaria235 As New TableSchema.TableColumn(tbl)
                colvarTipoMXPortaria235.ColumnName = "TipoMXPortaria235"
                ' The property returns the stored number unchanged, so 2 reads as 2. This class
                ' gives no meaning to particular values.
                colvarTipoMXPortaria235.DataType = DbType.Int32
                colvarTipoMXPortaria235.MaxLength = 0
                colvarTipoMXPortaria235.AutoIncrement = False
                colvarTipoMXPortaria235.IsNullable = True
                colvarTipoMXPortaria235.IsPrimaryKey = False
                colvarTipoMXPortaria235.IsForeignKey = False
                colvarTipoMXPortaria235.IsReadOnly = False
                ' Index 55, the last Int32 column in the Add order.
                tbl.Columns.Add(colvarTipoMXPortaria235)

                ' Boolean and nullable. The property reads NULL as False.
                Dim colvarNotificacaoLimiteFaltas As New TableSchema.TableColumn(tbl)
                colvarNotificacaoLimiteFaltas.ColumnName = "NotificacaoLimiteFaltas"
                ' NULL reads as False through NotificacaoLimiteFaltas.
                colvarNotificacaoLimiteFaltas.DataType = DbType.Boolean
                colvarNotificacaoLimiteFaltas.MaxLength = 0
                colvarNotificacaoLimiteFaltas.AutoIncrement = False
                colvarNotificacaoLimiteFaltas.IsNullable = True
                colvarNotificacaoLimiteFaltas.IsPrimaryKey = False
                colvarNotificacaoLimiteFaltas.IsForeignKey = False
                colvarNotificacaoLimiteFaltas.IsReadOnly = False
                ' Index 56.
                tbl.Columns.Add(colvarNotificacaoLimiteFaltas)

                ' The last column added, which makes it index 57 for UsaCursosAngolaColumn. New
                ' columns belong after this one so that existing indexes keep their meaning.
                Dim colvarUsaCursosAngola As New TableSchema.TableColumn(tbl)
                colvarUsaCursosAngola.ColumnName = "UsaCursosAngola"
                ' NULL reads as False through UsaCursosAngola.
                colvarUsaCursosAngola.DataType = DbType.Boolean
                colvarUsaCursosAngola.MaxLength = 0
                colvarUsaCursosAngola.AutoIncrement = False
                colvarUsaCursosAngola.IsNullable = True
                colvarUsaCursosAngola.IsPrimaryKey = False
                colvarUsaCursosAngola.IsForeignKey = False
                colvarUsaCursosAngola.IsReadOnly = False
                ' After this Add the collection holds 58 columns, indexes 0 to 57.
                tbl.Columns.Add(colvarUsaCursosAngola)

                ' BaseSchema is set before the provider registration. Once this block finishes,
                ' Schema returns this table instead of rebuilding it.
                BaseSchema = tbl
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_Configuracao", tbl)
            End If
        End Sub

        ''' <summary>
        ''' Goes through Schema, so a query built before any instance exists still gets the table
        ''' description.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            ' Schema builds the description on demand, so calling CreateQuery first in a process
            ' still yields a query over all 58 columns of dbo.D_Configuracao.
            Return New Query(Schema)
        End Function

#Region "Properties"

        ''' <summary>
        ''' The key is read as a plain Integer, with no HasValue pair, because PK_Configuracao is
        ''' the one non-nullable column.
        ''' </summary>
        <XmlAttribute("Pk_Configuracao")> _
        Public Property [Pk_Configuracao]() As Integer
            Get
                ' Read as a plain Integer, with no NULL branch. Insert never assigns this
                ' property, so on an object made by New() it holds only what the defaults placed
                ' there.
                Return GetColumnValue(Of Integer)(Columns.Pk_Configuracao)
            End Get
            Set(ByVal value As Integer)
                ' Update calls this setter to pick the target row before clearing IsNew and
                ' calling Save.
                SetColumnValue(Columns.Pk_Configuracao, value)
            End Set
        End Property

        ''' <summary>
        ''' A NULL FK_Escola reads as 0, so 0 cannot be told apart from "not set" without
        ''' Fk_EscolaHasValue. The setter always stores a number. The only way to put NULL back is
        ''' Fk_EscolaHasValue = False.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property [Fk_Escola]() As Integer
            Get
                ' Read as Nullable so the NULL case can be caught. For a stored 12, the Else
                ' branch returns 12.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                ' Only NULL takes this branch. A stored 0 goes to the Else branch and also returns
                ' 0.
                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Integer)
                ' The value is stored as given, so 0 here means a real 0, and Fk_EscolaHasValue
                ' reads True afterwards.
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' Not written to XML, so an XML copy of the object cannot tell a NULL column from a stored
        ''' value. Reading returns True only when FK_Escola holds a number. Setting True keeps an
        ''' existing number and writes 0 only when the column is NULL. Setting False writes NULL.
        ''' For example, FK_Escola = 12 with HasValue set True stays 12, while a NULL FK_Escola
        ''' becomes 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_EscolaHasValue]() As Boolean
            Get
                ' Asks for the raw Nullable again instead of calling Fk_Escola, because that
                ' getter has already turned NULL into 0.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                ' Only a NULL column is filled. An existing value is left untouched, so setting
                ' this flag to True never changes a value already stored.
                If HasValue Then
                    Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                    If Not result.HasValue Then
                        SetColumnValue(Columns.Fk_Escola, 0)
                    End If
                Else
                    ' Afterwards Fk_Escola reads 0 again through its NULL branch, and
                    ' Fk_EscolaHasValue reads False.
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' This is the pattern for every nullable Boolean property in this class: a NULL column
        ''' reads as False. Code that must tell "switched off" from "never set" has to check the
        ''' matching HasValue property.
        ''' </summary>
        <XmlAttribute("NumeroNaPautaProcesso")> _
        Public Property [NumeroNaPautaProcesso]() As Boolean
            Get
                ' Fetched as Nullable(Of Boolean) so that NULL is seen before the fallback
                ' applies.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.NumeroNaPautaProcesso)
                ' Only a NULL column enters here. A stored False reaches the Else branch and is
                ' returned as False.
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores a concrete Boolean, so even writing False leaves
                ' NumeroNaPautaProcessoHasValue reading True.
                SetColumnValue(Columns.NumeroNaPautaProcesso, value)
            End Set
        End Property

        ''' <summary>
        ''' Reads True when the column holds either True or False, and False only for NULL. Setting
        ''' True on a NULL column stores False. Setting False clears the column back to NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [NumeroNaPautaProcessoHasValue]() As Boolean
            Get
                ' Reads the raw nullable column directly. Calling NumeroNaPautaProcesso instead
                ' would give False for NULL and lose the distinction.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.NumeroNaPautaProcesso).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.NumeroNaPautaProcesso)
                    ' A column already holding True is left alone: setting HasValue True keeps
                    ' True, and only NULL is replaced by False.
                    If Not result.HasValue Then
                        SetColumnValue(Columns.NumeroNaPautaProcesso, False)
                    End If
                Else
                    ' Afterwards NumeroNaPautaProcesso reads False again through its NULL branch.
                    SetColumnValue(Columns.NumeroNaPautaProcesso, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The XML attribute carries the collapsed Boolean, so a NULL column is written to XML as
        ''' False. The HasValue partner is XmlIgnore and is not written at all.
        ''' </summary>
        <XmlAttribute("TotalFaltasPorAnoLectivo")> _
        Public Property [TotalFaltasPorAnoLectivo]() As Boolean
            Get
                ' Same NULL-to-False read as NumeroNaPautaProcesso, through Nullable(Of Boolean).
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.TotalFaltasPorAnoLectivo)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False, never NULL.
                SetColumnValue(Columns.TotalFaltasPorAnoLectivo, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer skips this member, so an object rebuilt from XML gets only
        ''' TotalFaltasPorAnoLectivo through its setter, and the column ends up holding a concrete
        ''' value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [TotalFaltasPorAnoLectivoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.TotalFaltasPorAnoLectivo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.TotalFaltasPorAnoLectivo)
                    ' Example: NULL becomes False and HasValue reads True, while a stored True
                    ' stays True.
                    If Not result.HasValue Then
                        SetColumnValue(Columns.TotalFaltasPorAnoLectivo, False)
                    End If
                Else
                    ' Clears the column. TotalFaltasPorAnoLectivo then reads False through its
                    ' NULL branch.
                    SetColumnValue(Columns.TotalFaltasPorAnoLectivo, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A string column has no fallback and no HasValue pair. Whatever GetColumnValue returns
        ''' for a NULL column is passed straight through.
        ''' </summary>
        <XmlAttribute("ServidorGestRec")> _
        Public Property [ServidorGestRec]() As String
            Get
                Return GetColumnValue(Of String)(Columns.ServidorGestRec)
            End Get
            Set(ByVal value As String)
                ' No trimming or length check happens here. A 60-character value reaches
                ' SetColumnValue unchanged, although the column is declared with length 50.
                SetColumnValue(Columns.ServidorGestRec, value)
            End Set
        End Property

        ''' <summary>
        ''' The XML attribute is named "Smtp", after the property, not "SMTP" like the column.
        ''' Renaming either one changes the XML shape.
        ''' </summary>
        <XmlAttribute("Smtp")> _
        Public Property [Smtp]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Smtp)
            End Get
            Set(ByVal value As String)
                ' The setter uses the same Columns.Smtp entry as the getter, so reads and writes
                ' both reach the upper-case column.
                SetColumnValue(Columns.Smtp, value)
            End Set
        End Property

        ''' <summary>
        ''' The attribute, property and stored column all share the name LoginSMTP here, unlike
        ''' Smtp.
        ''' </summary>
        <XmlAttribute("LoginSMTP")> _
        Public Property [LoginSMTP]() As String
            Get
                Return GetColumnValue(Of String)(Columns.LoginSMTP)
            End Get
            Set(ByVal value As String)
                ' Stored as given, with no check against the 50-character length.
                SetColumnValue(Columns.LoginSMTP, value)
            End Set
        End Property

        ''' <summary>
        ''' Attribute name, property name and stored name coincide, so the XML and the database use
        ''' the same spelling.
        ''' </summary>
        <XmlAttribute("PasswSMTP")> _
        Public Property [PasswSMTP]() As String
            Get
                Return GetColumnValue(Of String)(Columns.PasswSMTP)
            End Get
            Set(ByVal value As String)
                ' Passes the value on unchanged. The column length of 50 is not checked here.
                SetColumnValue(Columns.PasswSMTP, value)
            End Set
        End Property

        ''' <summary>
        ''' A NULL CreatedOn reads as 1 January 1900, not as DateTime.MinValue. A date comparison on
        ''' an unset row will therefore treat it as created in 1900. Check CreatedOnHasValue first
        ''' when that matters.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property [CreatedOn]() As DateTime
            Get
                ' Fetched as Nullable(Of DateTime) so that a NULL is seen before the fixed
                ' fallback is applied.
                Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not result.HasValue Then
                    ' A new DateTime is built on each NULL read. Any later date compared with
                    ' CreatedOn on such a row will come out later than it.
                    Return New DateTime(1900, 1, 1)
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As DateTime)
                ' Insert and Update both call this setter with varCreatedOn, so either method
                ' writes a concrete date to the column.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Not serialized. It reads False only when CreatedOn is NULL, which is also when the
        ''' property returns 1 January 1900.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                ' Checks the raw Nullable rather than comparing CreatedOn with 1 January 1900, so
                ' a date genuinely stored as 1 January 1900 still reads True.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                ' On a NULL column this stores 1 January 1900 as a real date. After that,
                ' CreatedOnHasValue keeps reading True even though no creation time was ever
                ' recorded.
                If HasValue Then
                    Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                    If Not result.HasValue Then
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                Else
                    ' Restores NULL. CreatedOn then reads 1 January 1900 again through its
                    ' fallback.
                    SetColumnValue(Columns.CreatedOn, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Plain text. Insert and Update set it from varCreatedBy, not from the user name they pass
        ''' to Save.
        ''' </summary>
        <XmlAttribute("CreatedBy")> _
        Public Property [CreatedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                ' Stored as given. The 50-character limit is not checked here.
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Same fallback as CreatedOn: a NULL ModifiedOn reads as 1 January 1900. Use
        ''' ModifiedOnHasValue to tell an unset column from a stored date.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property [ModifiedOn]() As DateTime
            Get
                ' Same Nullable(Of DateTime) read as CreatedOn, with the same 1900 fallback below.
                Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not result.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As DateTime)
                ' As with CreatedOn, Insert and Update assign this from their argument on every
                ' call.
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                ' Tests the raw column, so a stored 1 January 1900 reads True, even though the
                ' getter shows the same date for NULL.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                ' As with CreatedOn, filling a NULL column here stores 1 January 1900 as a real
                ' value.
                If HasValue Then
                    Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                    If Not result.HasValue Then
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                Else
                    ' Restores NULL. ModifiedOn then reads the 1900 fallback.
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like CreatedBy, this is filled only from the caller's argument in Insert and Update.
        ''' </summary>
        <XmlAttribute("ModifiedBy")> _
        Public Property [ModifiedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                ' Stored as given, with no length check.
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. Insert and Update always write a concrete True or False, so only
        ''' HasValue = False can restore NULL.
        ''' </summary>
        <XmlAttribute("UsaProgramaDordazo")> _
        Public Property [UsaProgramaDordazo]() As Boolean
            Get
                ' Nullable read. Only NULL takes the False branch below.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaDordazo)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value, so UsaProgramaDordazoHasValue reads True afterwards
                ' even when the value is False.
                SetColumnValue(Columns.UsaProgramaDordazo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaProgramaDordazoHasValue]() As Boolean
            Get
                ' Reads the raw Nullable so that NULL is not folded into False.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaDordazo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaDordazo)
                    If Not result.HasValue Then
                        ' Only a NULL column becomes False. An existing True survives.
                        SetColumnValue(Columns.UsaProgramaDordazo, False)
                    End If
                Else
                    ' Back to NULL. Afterwards the getter returns False and HasValue reads False.
                    SetColumnValue(Columns.UsaProgramaDordazo, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. Independent of UsaProgramaGestRecP.
        ''' </summary>
        <XmlAttribute("UsaProgramaGestRec")> _
        Public Property [UsaProgramaGestRec]() As Boolean
            Get
                ' Fetched as Nullable(Of Boolean), and the NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRec)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False and leaves UsaProgramaGestRecP untouched.
                SetColumnValue(Columns.UsaProgramaGestRec, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaProgramaGestRecHasValue]() As Boolean
            Get
                ' True for both a stored True and a stored False. False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRec).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRec)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False. HasValue then reads True and
                        ' UsaProgramaGestRec reads False.
                        SetColumnValue(Columns.UsaProgramaGestRec, False)
                    End If
                Else
                    ' Clears to NULL. The property reads False afterwards.
                    SetColumnValue(Columns.UsaProgramaGestRec, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The attribute keeps the trailing P, matching the property and the stored column.
        ''' </summary>
        <XmlAttribute("UsaProgramaGestRecP")> _
        Public Property [UsaProgramaGestRecP]() As Boolean
            Get
                ' Same NULL-to-False read as its neighbour UsaProgramaGestRec.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRecP)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete Boolean. Nothing here changes UsaProgramaGestRec.
                SetColumnValue(Columns.UsaProgramaGestRecP, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaProgramaGestRecPHasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRecP).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaGestRecP)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False and leaves a stored value untouched.
                        SetColumnValue(Columns.UsaProgramaGestRecP, False)
                    End If
                Else
                    ' Restores NULL, so UsaProgramaGestRecP reads False again.
                    SetColumnValue(Columns.UsaProgramaGestRecP, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the collapsed Boolean, so a NULL column appears in XML as False.
        ''' </summary>
        <XmlAttribute("MarcacaoSumariosDiaria")> _
        Public Property [MarcacaoSumariosDiaria]() As Boolean
            Get
                ' Read as Nullable(Of Boolean). The fallback below applies only to NULL.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MarcacaoSumariosDiaria)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False. MarcacaoSumariosDiariaHasValue then reads True.
                SetColumnValue(Columns.MarcacaoSumariosDiaria, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [MarcacaoSumariosDiariaHasValue]() As Boolean
            Get
                ' Uses the raw column value rather than MarcacaoSumariosDiaria, which hides NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.MarcacaoSumariosDiaria).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MarcacaoSumariosDiaria)
                    If Not result.HasValue Then
                        ' For example, a NULL column becomes False while a stored True stays True.
                        SetColumnValue(Columns.MarcacaoSumariosDiaria, False)
                    End If
                Else
                    ' After clearing, MarcacaoSumariosDiaria reads False and this property reads
                    ' False.
                    SetColumnValue(Columns.MarcacaoSumariosDiaria, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The attribute name equals the stored name SumariosObrigatoriosFaltas.
        ''' </summary>
        <XmlAttribute("SumariosObrigatoriosFaltas")> _
        Public Property [SumariosObrigatoriosFaltas]() As Boolean
            Get
                ' Nullable read. Only NULL takes the False branch.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosObrigatoriosFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' A concrete value is written, never NULL.
                SetColumnValue(Columns.SumariosObrigatoriosFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SumariosObrigatoriosFaltasHasValue]() As Boolean
            Get
                ' Tells NULL from False, which the main property cannot.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosObrigatoriosFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosObrigatoriosFaltas)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, and it becomes False.
                        SetColumnValue(Columns.SumariosObrigatoriosFaltas, False)
                    End If
                Else
                    ' Sets the column back to NULL, after which both properties read False.
                    SetColumnValue(Columns.SumariosObrigatoriosFaltas, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("OrdemNaturalModulos")> _
        Public Property [OrdemNaturalModulos]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemNaturalModulos)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False. A stored NULL is replaced by the concrete value.
                SetColumnValue(Columns.OrdemNaturalModulos, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [OrdemNaturalModulosHasValue]() As Boolean
            Get
                ' Raw check on the column. A stored False still reads True here.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemNaturalModulos).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemNaturalModulos)
                    If Not result.HasValue Then
                        ' A stored True is kept. NULL becomes False.
                        SetColumnValue(Columns.OrdemNaturalModulos, False)
                    End If
                Else
                    ' Clears to NULL. OrdemNaturalModulos then reads False.
                    SetColumnValue(Columns.OrdemNaturalModulos, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Written to XML as the collapsed Boolean, NULL included as False.
        ''' </summary>
        <XmlAttribute("OrdemTurmaPeloNumeroMatricula")> _
        Public Property [OrdemTurmaPeloNumeroMatricula]() As Boolean
            Get
                ' Nullable read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemTurmaPeloNumeroMatricula)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without looking at OrdemPautasAlfabetica.
                SetColumnValue(Columns.OrdemTurmaPeloNumeroMatricula, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [OrdemTurmaPeloNumeroMatriculaHasValue]() As Boolean
            Get
                ' True whenever the column holds any Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemTurmaPeloNumeroMatricula).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemTurmaPeloNumeroMatricula)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False with HasValue now True. A stored True is
                        ' left as True.
                        SetColumnValue(Columns.OrdemTurmaPeloNumeroMatricula, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.OrdemTurmaPeloNumeroMatricula, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text attribute named like the column, EnderecoHTTP.
        ''' </summary>
        <XmlAttribute("EnderecoHTTP")> _
        Public Property [EnderecoHTTP]() As String
            Get
                Return GetColumnValue(Of String)(Columns.EnderecoHTTP)
            End Get
            Set(ByVal value As String)
                ' No trimming or length check, so a value over 255 characters reaches
                ' SetColumnValue unchanged.
                SetColumnValue(Columns.EnderecoHTTP, value)
            End Set
        End Property

        <XmlAttribute("MostraEnderecoHTTP")> _
        Public Property [MostraEnderecoHTTP]() As Boolean
            Get
                ' Nullable read. Only NULL returns False through the branch below.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraEnderecoHTTP)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value, whether or not EnderecoHTTP has text.
                SetColumnValue(Columns.MostraEnderecoHTTP, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [MostraEnderecoHTTPHasValue]() As Boolean
            Get
                ' Reads the raw column, so a stored False still counts as a value.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraEnderecoHTTP).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraEnderecoHTTP)
                    If Not result.HasValue Then
                        ' Only a NULL column is filled, with False.
                        SetColumnValue(Columns.MostraEnderecoHTTP, False)
                    End If
                Else
                    ' Clears the column back to NULL.
                    SetColumnValue(Columns.MostraEnderecoHTTP, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("MostraLicencaNosRelatorios")> _
        Public Property [MostraLicencaNosRelatorios]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraLicencaNosRelatorios)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False. MostraLicencaNosRelatoriosHasValue reads True afterwards.
                SetColumnValue(Columns.MostraLicencaNosRelatorios, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [MostraLicencaNosRelatoriosHasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraLicencaNosRelatorios).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraLicencaNosRelatorios)
                    If Not result.HasValue Then
                        ' A stored True survives. NULL becomes False.
                        SetColumnValue(Columns.MostraLicencaNosRelatorios, False)
                    End If
                Else
                    ' Restores NULL. The main property then reads False.
                    SetColumnValue(Columns.MostraLicencaNosRelatorios, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("ProfessorPodeApagarSumario")> _
        Public Property [ProfessorPodeApagarSumario]() As Boolean
            Get
                ' Nullable read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarSumario)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching ProfessorPodeApagarFaltas.
                SetColumnValue(Columns.ProfessorPodeApagarSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [ProfessorPodeApagarSumarioHasValue]() As Boolean
            Get
                ' Raw check, independent of the False fallback.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarSumario)
                    If Not result.HasValue Then
                        ' Example: from NULL, the property reads False and HasValue True after
                        ' this line runs.
                        SetColumnValue(Columns.ProfessorPodeApagarSumario, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.ProfessorPodeApagarSumario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("OrdemPautasAlfabetica")> _
        Public Property [OrdemPautasAlfabetica]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemPautasAlfabetica)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False, independent of OrdemTurmaPeloNumeroMatricula.
                SetColumnValue(Columns.OrdemPautasAlfabetica, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [OrdemPautasAlfabeticaHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemPautasAlfabetica).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.OrdemPautasAlfabetica)
                    If Not result.HasValue Then
                        ' Only NULL is filled, with False.
                        SetColumnValue(Columns.OrdemPautasAlfabetica, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.OrdemPautasAlfabetica, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as 0. Setting NumMinutosUmTempoHasValue to True on a NULL column stores 0,
        ''' and HasValue then reads True.
        ''' </summary>
        <XmlAttribute("NumMinutosUmTempo")> _
        Public Property [NumMinutosUmTempo]() As Integer
            Get
                ' Read as Nullable(Of Integer), so a stored 45 comes back as 45 through the Else
                ' branch.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumMinutosUmTempo)
                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Integer)
                ' Stores the Integer as given. Writing 0 stores a real 0, not NULL.
                SetColumnValue(Columns.NumMinutosUmTempo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [NumMinutosUmTempoHasValue]() As Boolean
            Get
                ' Reads the raw column. NumMinutosUmTempo cannot be used for this check because it
                ' returns 0 for NULL.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.NumMinutosUmTempo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumMinutosUmTempo)
                    If Not result.HasValue Then
                        SetColumnValue(Columns.NumMinutosUmTempo, 0)
                    End If
                Else
                    ' Restores NULL. NumMinutosUmTempo then reads 0 through its fallback.
                    SetColumnValue(Columns.NumMinutosUmTempo, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("SumariosPorHoraInicioFim")> _
        Public Property [SumariosPorHoraInicioFim]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPorHoraInicioFim)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching SumariosPeloHorario.
                SetColumnValue(Columns.SumariosPorHoraInicioFim, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SumariosPorHoraInicioFimHasValue]() As Boolean
            Get
                ' False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPorHoraInicioFim).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPorHoraInicioFim)
                    If Not result.HasValue Then
                        ' A stored True is kept. NULL becomes False.
                        SetColumnValue(Columns.SumariosPorHoraInicioFim, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.SumariosPorHoraInicioFim, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as 0, the same as a stored 0. Check NumeroMaximoDiasParaFazerSumarioHasValue
        ''' when "no limit set" must be told from 0.
        ''' </summary>
        <XmlAttribute("NumeroMaximoDiasParaFazerSumario")> _
        Public Property [NumeroMaximoDiasParaFazerSumario]() As Integer
            Get
                ' Nullable(Of Integer) read. A stored 3 returns 3.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoDiasParaFazerSumario)
                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Integer)
                ' Stores the number as given. Writing 0 gives a real 0 with HasValue True.
                SetColumnValue(Columns.NumeroMaximoDiasParaFazerSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [NumeroMaximoDiasParaFazerSumarioHasValue]() As Boolean
            Get
                ' Raw column check. A stored 0 reads True here.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoDiasParaFazerSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoDiasParaFazerSumario)
                    If Not result.HasValue Then
                        ' Fills NULL with 0. A stored 3 is left as 3.
                        SetColumnValue(Columns.NumeroMaximoDiasParaFazerSumario, 0)
                    End If
                Else
                    ' Restores NULL, so the limit reads 0 and HasValue reads False.
                    SetColumnValue(Columns.NumeroMaximoDiasParaFazerSumario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("FaltasRecupParaLimiteFaltas")> _
        Public Property [FaltasRecupParaLimiteFaltas]() As Boolean
            Get
                ' Nullable read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltasRecupParaLimiteFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete True or False.
                SetColumnValue(Columns.FaltasRecupParaLimiteFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [FaltasRecupParaLimiteFaltasHasValue]() As Boolean
            Get
                ' True for any stored Boolean, False for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltasRecupParaLimiteFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltasRecupParaLimiteFaltas)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, with False.
                        SetColumnValue(Columns.FaltasRecupParaLimiteFaltas, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.FaltasRecupParaLimiteFaltas, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("UsarGamaIPs")> _
        Public Property [UsarGamaIPs]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarGamaIPs)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False. UsarGamaIPsHasValue then reads True.
                SetColumnValue(Columns.UsarGamaIPs, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsarGamaIPsHasValue]() As Boolean
            Get
                ' Raw check on the column.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarGamaIPs).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsarGamaIPs)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False. A stored True stays True.
                        SetColumnValue(Columns.UsarGamaIPs, False)
                    End If
                Else
                    ' Clears to NULL.
                    SetColumnValue(Columns.UsarGamaIPs, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("SumariosPeloHorario")> _
        Public Property [SumariosPeloHorario]() As Boolean
            Get
                ' Nullable read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPeloHorario)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value, independent of SumariosPorHoraInicioFim.
                SetColumnValue(Columns.SumariosPeloHorario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SumariosPeloHorarioHasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPeloHorario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPeloHorario)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.SumariosPeloHorario, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.SumariosPeloHorario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("ProfessorPodeApagarFaltas")> _
        Public Property [ProfessorPodeApagarFaltas]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching DTPodeApagarFaltas.
                SetColumnValue(Columns.ProfessorPodeApagarFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [ProfessorPodeApagarFaltasHasValue]() As Boolean
            Get
                ' Raw check. A stored False reads True here.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeApagarFaltas)
                    If Not result.HasValue Then
                        ' A stored True survives. NULL becomes False.
                        SetColumnValue(Columns.ProfessorPodeApagarFaltas, False)
                    End If
                Else
                    ' Clears the column back to NULL.
                    SetColumnValue(Columns.ProfessorPodeApagarFaltas, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' PortaSMTP is read and written as text. No numeric check or conversion happens in this
        ''' property.
        ''' </summary>
        <XmlAttribute("PortaSMTP")> _
        Public Property [PortaSMTP]() As String
            Get
                ' Returns the stored text. A caller needing a port number must convert it, for
                ' example "587" to 587.
                Return GetColumnValue(Of String)(Columns.PortaSMTP)
            End Get
            Set(ByVal value As String)
                ' "587" is stored as that text, and a non-numeric string is stored just as
                ' readily.
                SetColumnValue(Columns.PortaSMTP, value)
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False, so a configuration never saved with this flag behaves as "off".
        ''' </summary>
        <XmlAttribute("SMTPEnableSSL")> _
        Public Property [SMTPEnableSSL]() As Boolean
            Get
                ' Nullable read. Only NULL takes the False branch.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPEnableSSL)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False, never NULL.
                SetColumnValue(Columns.SMTPEnableSSL, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SMTPEnableSSLHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPEnableSSL).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPEnableSSL)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False with HasValue now True. A stored True is
                        ' kept.
                        SetColumnValue(Columns.SMTPEnableSSL, False)
                    End If
                Else
                    ' Restores NULL. SMTPEnableSSL then reads False.
                    SetColumnValue(Columns.SMTPEnableSSL, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. LoginSMTP and PasswSMTP keep their values whatever this flag holds.
        ''' </summary>
        <XmlAttribute("SMTPUseDefaultCredentials")> _
        Public Property [SMTPUseDefaultCredentials]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPUseDefaultCredentials)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value. LoginSMTP and PasswSMTP are not touched.
                SetColumnValue(Columns.SMTPUseDefaultCredentials, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SMTPUseDefaultCredentialsHasValue]() As Boolean
            Get
                ' False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPUseDefaultCredentials).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SMTPUseDefaultCredentials)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.SMTPUseDefaultCredentials, False)
                    End If
                Else
                    ' Clears to NULL.
                    SetColumnValue(Columns.SMTPUseDefaultCredentials, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. SMTPEnableSSL and SMTPUseDefaultCredentials follow the same rule.
        ''' </summary>
        <XmlAttribute("MostraConfigSMTP")> _
        Public Property [MostraConfigSMTP]() As Boolean
            Get
                ' Nullable read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraConfigSMTP)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False. MostraConfigSMTPHasValue then reads True.
                SetColumnValue(Columns.MostraConfigSMTP, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [MostraConfigSMTPHasValue]() As Boolean
            Get
                ' Raw check on the column.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraConfigSMTP).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostraConfigSMTP)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, and it becomes False.
                        SetColumnValue(Columns.MostraConfigSMTP, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.MostraConfigSMTP, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. This flag and UsaProgramaSIGE3 are read separately, and both may be
        ''' True.
        ''' </summary>
        <XmlAttribute("UsaProgramaSIGE2")> _
        Public Property [UsaProgramaSIGE2]() As Boolean
            Get
                ' Nullable(Of Boolean) read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE2)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching UsaProgramaSIGE3.
                SetColumnValue(Columns.UsaProgramaSIGE2, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaProgramaSIGE2HasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE2).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE2)
                    If Not result.HasValue Then
                        ' A stored True stays. NULL becomes False.
                        SetColumnValue(Columns.UsaProgramaSIGE2, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.UsaProgramaSIGE2, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False. The flag does not depend on WebServiceSIGE3 holding text.
        ''' </summary>
        <XmlAttribute("UsaProgramaSIGE3")> _
        Public Property [UsaProgramaSIGE3]() As Boolean
            Get
                ' Nullable read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE3)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value, whatever WebServiceSIGE3 holds.
                SetColumnValue(Columns.UsaProgramaSIGE3, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaProgramaSIGE3HasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE3).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaProgramaSIGE3)
                    If Not result.HasValue Then
                        ' Example: from NULL, UsaProgramaSIGE3 reads False and HasValue True after
                        ' this.
                        SetColumnValue(Columns.UsaProgramaSIGE3, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.UsaProgramaSIGE3, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("WebServiceSIGE3")> _
        Public Property [WebServiceSIGE3]() As String
            Get
                ' Returns the stored text unchanged.
                Return GetColumnValue(Of String)(Columns.WebServiceSIGE3)
            End Get
            Set(ByVal value As String)
                ' No length check against the declared 255.
                SetColumnValue(Columns.WebServiceSIGE3, value)
            End Set
        End Property

        <XmlAttribute("DCPodeMexerSumarios")> _
        Public Property [DCPodeMexerSumarios]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCPodeMexerSumarios)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False.
                SetColumnValue(Columns.DCPodeMexerSumarios, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [DCPodeMexerSumariosHasValue]() As Boolean
            Get
                ' Raw column check.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DCPodeMexerSumarios).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCPodeMexerSumarios)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.DCPodeMexerSumarios, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.DCPodeMexerSumarios, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("DTPodeMarcarFaltas")> _
        Public Property [DTPodeMarcarFaltas]() As Boolean
            Get
                ' Nullable read. Only NULL returns False through the branch below.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeMarcarFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching DTPodeApagarFaltas.
                SetColumnValue(Columns.DTPodeMarcarFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [DTPodeMarcarFaltasHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeMarcarFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeMarcarFaltas)
                    If Not result.HasValue Then
                        ' A stored True is kept. NULL becomes False.
                        SetColumnValue(Columns.DTPodeMarcarFaltas, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.DTPodeMarcarFaltas, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as 0. Check NumeroMaximoMinutosParaFazerSumarioHasValue to tell unset from 0.
        ''' </summary>
        <XmlAttribute("NumeroMaximoMinutosParaFazerSumario")> _
        Public Property [NumeroMaximoMinutosParaFazerSumario]() As Integer
            Get
                ' Nullable(Of Integer) read. A stored 30 returns 30.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoMinutosParaFazerSumario)
                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Integer)
                ' Stores the number as given. 0 is a real 0 here.
                SetColumnValue(Columns.NumeroMaximoMinutosParaFazerSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [NumeroMaximoMinutosParaFazerSumarioHasValue]() As Boolean
            Get
                ' Raw column check. A stored 0 reads True.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoMinutosParaFazerSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroMaximoMinutosParaFazerSumario)
                    If Not result.HasValue Then
                        ' Fills NULL with 0. A stored 30 is left as 30.
                        SetColumnValue(Columns.NumeroMaximoMinutosParaFazerSumario, 0)
                    End If
                Else
                    ' Restores NULL, so the property reads 0 and HasValue reads False.
                    SetColumnValue(Columns.NumeroMaximoMinutosParaFazerSumario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("DCMexeHabilitacoes")> _
        Public Property [DCMexeHabilitacoes]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeHabilitacoes)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete True or False.
                SetColumnValue(Columns.DCMexeHabilitacoes, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [DCMexeHabilitacoesHasValue]() As Boolean
            Get
                ' False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeHabilitacoes).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeHabilitacoes)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, with False.
                        SetColumnValue(Columns.DCMexeHabilitacoes, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.DCMexeHabilitacoes, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("LimitarSumariosAosTemposModulos")> _
        Public Property [LimitarSumariosAosTemposModulos]() As Boolean
            Get
                ' Nullable read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.LimitarSumariosAosTemposModulos)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False. The HasValue partner then reads True.
                SetColumnValue(Columns.LimitarSumariosAosTemposModulos, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [LimitarSumariosAosTemposModulosHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.LimitarSumariosAosTemposModulos).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.LimitarSumariosAosTemposModulos)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False. A stored True stays True.
                        SetColumnValue(Columns.LimitarSumariosAosTemposModulos, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.LimitarSumariosAosTemposModulos, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("ConfigurarTipoSumario")> _
        Public Property [ConfigurarTipoSumario]() As Boolean
            Get
                ' Nullable(Of Boolean) read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ConfigurarTipoSumario)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value.
                SetColumnValue(Columns.ConfigurarTipoSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [ConfigurarTipoSumarioHasValue]() As Boolean
            Get
                ' Raw check on the column.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ConfigurarTipoSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ConfigurarTipoSumario)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.ConfigurarTipoSumario, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.ConfigurarTipoSumario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("DTPodeApagarFaltas")> _
        Public Property [DTPodeApagarFaltas]() As Boolean
            Get
                ' Nullable read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeApagarFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching DTPodeMarcarFaltas or
                ' ProfessorPodeApagarFaltas.
                SetColumnValue(Columns.DTPodeApagarFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [DTPodeApagarFaltasHasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeApagarFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DTPodeApagarFaltas)
                    If Not result.HasValue Then
                        ' A stored True survives. NULL becomes False.
                        SetColumnValue(Columns.DTPodeApagarFaltas, False)
                    End If
                Else
                    ' Clears the column back to NULL.
                    SetColumnValue(Columns.DTPodeApagarFaltas, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("ProfessorPodeMudarModuloSumario")> _
        Public Property [ProfessorPodeMudarModuloSumario]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeMudarModuloSumario)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False.
                SetColumnValue(Columns.ProfessorPodeMudarModuloSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [ProfessorPodeMudarModuloSumarioHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeMudarModuloSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorPodeMudarModuloSumario)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, and it becomes False.
                        SetColumnValue(Columns.ProfessorPodeMudarModuloSumario, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.ProfessorPodeMudarModuloSumario, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("AnoCurricular123")> _
        Public Property [AnoCurricular123]() As Boolean
            Get
                ' Nullable read. Only NULL takes the False branch.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AnoCurricular123)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores a concrete value. AnoCurricular123HasValue then reads True.
                SetColumnValue(Columns.AnoCurricular123, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [AnoCurricular123HasValue]() As Boolean
            Get
                ' Raw column check.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.AnoCurricular123).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AnoCurricular123)
                    If Not result.HasValue Then
                        ' Example: from NULL, the property reads False and HasValue True after
                        ' this line.
                        SetColumnValue(Columns.AnoCurricular123, False)
                    End If
                Else
                    ' Clears to NULL.
                    SetColumnValue(Columns.AnoCurricular123, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("UsaCriteriosAvaliacao")> _
        Public Property [UsaCriteriosAvaliacao]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCriteriosAvaliacao)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching UsaObjetivosDeAvaliacao.
                SetColumnValue(Columns.UsaCriteriosAvaliacao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaCriteriosAvaliacaoHasValue]() As Boolean
            Get
                ' False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCriteriosAvaliacao).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCriteriosAvaliacao)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.UsaCriteriosAvaliacao, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.UsaCriteriosAvaliacao, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("TextoInicialCertidaoHabilitacoes")> _
        Public Property [TextoInicialCertidaoHabilitacoes]() As String
            Get
                ' Returns the stored text unchanged.
                Return GetColumnValue(Of String)(Columns.TextoInicialCertidaoHabilitacoes)
            End Get
            Set(ByVal value As String)
                ' No length check against the declared 255.
                SetColumnValue(Columns.TextoInicialCertidaoHabilitacoes, value)
            End Set
        End Property

        <XmlAttribute("DCMexeAreaAdministrativa")> _
        Public Property [DCMexeAreaAdministrativa]() As Boolean
            Get
                ' Nullable read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeAreaAdministrativa)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False.
                SetColumnValue(Columns.DCMexeAreaAdministrativa, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [DCMexeAreaAdministrativaHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeAreaAdministrativa).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DCMexeAreaAdministrativa)
                    If Not result.HasValue Then
                        ' A stored True is kept. NULL becomes False.
                        SetColumnValue(Columns.DCMexeAreaAdministrativa, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.DCMexeAreaAdministrativa, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("AreaGestaoAcessoTodosDocentes")> _
        Public Property [AreaGestaoAcessoTodosDocentes]() As Boolean
            Get
                ' Nullable(Of Boolean) read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AreaGestaoAcessoTodosDocentes)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete value.
                SetColumnValue(Columns.AreaGestaoAcessoTodosDocentes, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [AreaGestaoAcessoTodosDocentesHasValue]() As Boolean
            Get
                ' Raw check on the column.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.AreaGestaoAcessoTodosDocentes).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AreaGestaoAcessoTodosDocentes)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, with False.
                        SetColumnValue(Columns.AreaGestaoAcessoTodosDocentes, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.AreaGestaoAcessoTodosDocentes, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("SumariosFCTPorAluno")> _
        Public Property [SumariosFCTPorAluno]() As Boolean
            Get
                ' Nullable read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosFCTPorAluno)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching SumariosPAPPorAluno.
                SetColumnValue(Columns.SumariosFCTPorAluno, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SumariosFCTPorAlunoHasValue]() As Boolean
            Get
                ' False only when the column is NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosFCTPorAluno).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosFCTPorAluno)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False with HasValue True. A stored True stays.
                        SetColumnValue(Columns.SumariosFCTPorAluno, False)
                    End If
                Else
                    ' Clears to NULL.
                    SetColumnValue(Columns.SumariosFCTPorAluno, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("SumariosPAPPorAluno")> _
        Public Property [SumariosPAPPorAluno]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPAPPorAluno)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching SumariosFCTPorAluno.
                SetColumnValue(Columns.SumariosPAPPorAluno, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [SumariosPAPPorAlunoHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPAPPorAluno).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SumariosPAPPorAluno)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.SumariosPAPPorAluno, False)
                    End If
                Else
                    ' Restores NULL.
                    SetColumnValue(Columns.SumariosPAPPorAluno, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("AutorizacaoNotasPeloDT")> _
        Public Property [AutorizacaoNotasPeloDT]() As Boolean
            Get
                ' Nullable read. Only NULL returns False through the branch below.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AutorizacaoNotasPeloDT)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes True or False.
                SetColumnValue(Columns.AutorizacaoNotasPeloDT, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [AutorizacaoNotasPeloDTHasValue]() As Boolean
            Get
                ' Raw column check.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.AutorizacaoNotasPeloDT).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AutorizacaoNotasPeloDT)
                    If Not result.HasValue Then
                        ' A stored True survives. NULL becomes False.
                        SetColumnValue(Columns.AutorizacaoNotasPeloDT, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.AutorizacaoNotasPeloDT, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("UsaObjetivosDeAvaliacao")> _
        Public Property [UsaObjetivosDeAvaliacao]() As Boolean
            Get
                ' Nullable(Of Boolean) read, with NULL returning False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaObjetivosDeAvaliacao)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores the value without touching UsaCriteriosAvaliacao.
                SetColumnValue(Columns.UsaObjetivosDeAvaliacao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaObjetivosDeAvaliacaoHasValue]() As Boolean
            Get
                ' False only for NULL.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaObjetivosDeAvaliacao).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaObjetivosDeAvaliacao)
                    If Not result.HasValue Then
                        ' Only NULL is replaced, and it becomes False.
                        SetColumnValue(Columns.UsaObjetivosDeAvaliacao, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.UsaObjetivosDeAvaliacao, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as 0. TipoMXPortaria235HasValue separates a stored 0 from an unset column.
        ''' </summary>
        <XmlAttribute("TipoMXPortaria235")> _
        Public Property [TipoMXPortaria235]() As Integer
            Get
                ' Nullable(Of Integer) read. A stored 2 returns 2.
                Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoMXPortaria235)
                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Integer)
                ' Stores the number as given, so 0 is a real 0.
                SetColumnValue(Columns.TipoMXPortaria235, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [TipoMXPortaria235HasValue]() As Boolean
            Get
                ' Raw check. A stored 0 reads True here.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.TipoMXPortaria235).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoMXPortaria235)
                    If Not result.HasValue Then
                        ' Fills NULL with 0. A stored 2 is left as 2.
                        SetColumnValue(Columns.TipoMXPortaria235, 0)
                    End If
                Else
                    ' Restores NULL, so TipoMXPortaria235 reads 0 and HasValue reads False.
                    SetColumnValue(Columns.TipoMXPortaria235, Nothing)
                End If
            End Set
        End Property

        <XmlAttribute("NotificacaoLimiteFaltas")> _
        Public Property [NotificacaoLimiteFaltas]() As Boolean
            Get
                ' Nullable read, with NULL mapped to False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.NotificacaoLimiteFaltas)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes a concrete True or False.
                SetColumnValue(Columns.NotificacaoLimiteFaltas, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [NotificacaoLimiteFaltasHasValue]() As Boolean
            Get
                ' True for any stored Boolean.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.NotificacaoLimiteFaltas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.NotificacaoLimiteFaltas)
                    If Not result.HasValue Then
                        ' Fills a NULL column with False.
                        SetColumnValue(Columns.NotificacaoLimiteFaltas, False)
                    End If
                Else
                    ' Back to NULL.
                    SetColumnValue(Columns.NotificacaoLimiteFaltas, Nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The last property in column order. NULL reads as False, and UsaCursosAngolaHasValue
        ''' distinguishes unset.
        ''' </summary>
        <XmlAttribute("UsaCursosAngola")> _
        Public Property [UsaCursosAngola]() As Boolean
            Get
                ' Nullable(Of Boolean) read. The NULL branch returns False.
                Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCursosAngola)
                If Not result.HasValue Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores True or False. UsaCursosAngolaHasValue then reads True.
                SetColumnValue(Columns.UsaCursosAngola, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property [UsaCursosAngolaHasValue]() As Boolean
            Get
                ' Raw column check, independent of the False fallback.
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCursosAngola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal HasValue As Boolean)
                If HasValue Then
                    Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.UsaCursosAngola)
                    If Not result.HasValue Then
                        ' Example: NULL becomes False with HasValue True. A stored True is kept.
                        SetColumnValue(Columns.UsaCursosAngola, False)
                    End If
                Else
                    ' Clears the column to NULL.
                    SetColumnValue(Columns.UsaCursosAngola, Nothing)
                End If
            End Set
        End Property
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Each string here is the stored column name that the properties pass to GetColumnValue
        ''' and SetColumnValue. It must equal the ColumnName set in GetTableSchema, including case
        ''' where the field name differs, as with Pk_Configuracao and "PK_Configuracao".
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            ''' <summary>
            ''' The field is spelled Pk_ but holds the stored name "PK_Configuracao".
            ''' </summary>
            Public Shared [Pk_Configuracao] As String = "PK_Configuracao"
            ''' <summary>
            ''' The field is spelled Fk_ but holds the stored name "FK_Escola".
            ''' </summary>
            Public Shared [Fk_Escola] As String = "FK_Escola"
            ''' <summary>
            ''' From here on each string equals its field name, so the property name and the stored
            ''' name coincide. Smtp below is the one later exception.
            ''' </summary>
            Public Shared [NumeroNaPautaProcesso] As String = "NumeroNaPautaProcesso"
            Public Shared [TotalFaltasPorAnoLectivo] As String = "TotalFaltasPorAnoLectivo"
            Public Shared [ServidorGestRec] As String = "ServidorGestRec"
            ''' <summary>
            ''' The field is spelled Smtp but holds the stored name "SMTP".
            ''' </summary>
            Public Shared [Smtp] As String = "SMTP"
            Public Shared [LoginSMTP] As String = "LoginSMTP"
            Public Shared [PasswSMTP] As String = "PasswSMTP"
            ''' <summary>
            ''' The four audit names, CreatedOn through ModifiedBy, follow in the same order as
            ''' their Add calls.
            ''' </summary>
            Public Shared [CreatedOn] As String = "CreatedOn"
            Public Shared [CreatedBy] As String = "CreatedBy"
            Public Shared [ModifiedOn] As String = "ModifiedOn"
            Public Shared [ModifiedBy] As String = "ModifiedBy"
            Public Shared [UsaProgramaDordazo] As String = "UsaProgramaDordazo"
            Public Shared [UsaProgramaGestRec] As String = "UsaProgramaGestRec"
            Public Shared [UsaProgramaGestRecP] As String = "UsaProgramaGestRecP"
            Public Shared [MarcacaoSumariosDiaria] As String = "MarcacaoSumariosDiaria"
            Public Shared [SumariosObrigatoriosFaltas] As String = "SumariosObrigatoriosFaltas"
            Public Shared [OrdemNaturalModulos] As String = "OrdemNaturalModulos"
            Public Shared [OrdemTurmaPeloNumeroMatricula] As String = "OrdemTurmaPeloNumeroMatricula"
            Public Shared [EnderecoHTTP] As String = "EnderecoHTTP"
            Public Shared [MostraEnderecoHTTP] As String = "MostraEnderecoHTTP"
            Public Shared [MostraLicencaNosRelatorios] As String = "MostraLicencaNosRelatorios"
            Public Shared [ProfessorPodeApagarSumario] As String = "ProfessorPodeApagarSumario"
            Public Shared [OrdemPautasAlfabetica] As String = "OrdemPautasAlfabetica"
            Public Shared [NumMinutosUmTempo] As String = "NumMinutosUmTempo"
            Public Shared [SumariosPorHoraInicioFim] As String = "SumariosPorHoraInicioFim"
            Public Shared [NumeroMaximoDiasParaFazerSumario] As String = "NumeroMaximoDiasParaFazerSumario"
            Public Shared [FaltasRecupParaLimiteFaltas] As String = "FaltasRecupParaLimiteFaltas"
            Public Shared [UsarGamaIPs] As String = "UsarGamaIPs"
            Public Shared [SumariosPeloHorario] As String = "SumariosPeloHorario"
            Public Shared [ProfessorPodeApagarFaltas] As String = "ProfessorPodeApagarFaltas"
            ''' <summary>
            ''' The stored name of the text column that holds the port.
            ''' </summary>
            Public Shared [PortaSMTP] As String = "PortaSMTP"
            Public Shared [SMTPEnableSSL] As String = "SMTPEnableSSL"
            Public Shared [SMTPUseDefaultCredentials] As String = "SMTPUseDefaultCredentials"
            Public Shared [MostraConfigSMTP] As String = "MostraConfigSMTP"
            Public Shared [UsaProgramaSIGE2] As String = "UsaProgramaSIGE2"
            Public Shared [UsaProgramaSIGE3] As String = "UsaProgramaSIGE3"
            Public Shared [WebServiceSIGE3] As String = "WebServiceSIGE3"
            Public Shared [DCPodeMexerSumarios] As String = "DCPodeMexerSumarios"
            Public Shared [DTPodeMarcarFaltas] As String = "DTPodeMarcarFaltas"
            Public Shared [NumeroMaximoMinutosParaFazerSumario] As String = "NumeroMaximoMinutosParaFazerSumario"
            Public Shared [DCMexeHabilitacoes] As String = "DCMexeHabilitacoes"
            Public Shared [LimitarSumariosAosTemposModulos] As String = "LimitarSumariosAosTemposModulos"
            Public Shared [ConfigurarTipoSumario] As String = "ConfigurarTipoSumario"
            Public Shared [DTPodeApagarFaltas] As String = "DTPodeApagarFaltas"
            Public Shared [ProfessorPodeMudarModuloSumario] As String = "ProfessorPodeMudarModuloSumario"
            Public Shared [AnoCurricular123] As String = "AnoCurricular123"
            Public Shared [UsaCriteriosAvaliacao] As String = "UsaCriteriosAvaliacao"
            Public Shared [TextoInicialCertidaoHabilitacoes] As String = "TextoInicialCertidaoHabilitacoes"
            Public Shared [DCMexeAreaAdministrativa] As String = "DCMexeAreaAdministrativa"
            Public Shared [AreaGestaoAcessoTodosDocentes] As String = "AreaGestaoAcessoTodosDocentes"
            Public Shared [SumariosFCTPorAluno] As String = "SumariosFCTPorAluno"
            Public Shared [SumariosPAPPorAluno] As String = "SumariosPAPPorAluno"
            Public Shared [AutorizacaoNotasPeloDT] As String = "AutorizacaoNotasPeloDT"
            Public Shared [UsaObjetivosDeAvaliacao] As String = "UsaObjetivosDeAvaliacao"
            Public Shared [TipoMXPortaria235] As String = "TipoMXPortaria235"
            Public Shared [NotificacaoLimiteFaltas] As String = "NotificacaoLimiteFaltas"
            ''' <summary>
            ''' The last name, matching the last Add in GetTableSchema. A new column's name belongs
            ''' after it.
            ''' </summary>
            Public Shared [UsaCursosAngola] As String = "UsaCursosAngola"
        End Structure
#End Region

#Region "Custom Method"
        ''' <summary>
        ''' Creates and saves a new row. There is no key parameter because PK_Configuracao is an
        ''' auto-increment column. Every nullable value-type column receives a concrete value. For
        ''' example, passing 0 for varNumMinutosUmTempo stores 0, and NumMinutosUmTempoHasValue then
        ''' reads True, not False.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varNumeroNaPautaProcesso As Boolean, ByVal varTotalFaltasPorAnoLectivo As Boolean, ByVal varServidorGestRec As String, ByVal varSmtp As String, ByVal varLoginSMTP As String, ByVal varPasswSMTP As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varUsaProgramaDordazo As Boolean, ByVal varUsaProgramaGestRec As Boolean, ByVal varUsaProgramaGestRecP As Boolean, ByVal varMarcacaoSumariosDiaria As Boolean, ByVal varSumariosObrigatoriosFaltas As Boolean, ByVal varOrdemNaturalModulos As Boolean, ByVal varOrdemTurmaPeloNumeroMatricula As Boolean, ByVal varEnderecoHTTP As String, ByVal varMostraEnderecoHTTP As Boolean, ByVal varMostraLicencaNosRelatorios As Boolean, ByVal varProfessorPodeApagarSumario As Boolean, ByVal varOrdemPautasAlfabetica As Boolean, ByVal varNumMinutosUmTempo As Integer, ByVal varSumariosPorHoraInicioFim As Boolean, ByVal varNumeroMaximoDiasParaFazerSumario As Integer, ByVal varFaltasRecupParaLimiteFaltas As Boolean, ByVal varUsarGamaIPs As Boolean, ByVal varSumariosPeloHorario As Boolean, ByVal varProfessorPodeApagarFaltas As Boolean, ByVal varPortaSMTP As String, ByVal varSMTPEnableSSL As Boolean, ByVal varSMTPUseDefaultCredentials As Boolean, ByVal varMostraConfigSMTP As Boolean, ByVal varUsaProgramaSIGE2 As Boolean, ByVal varUsaProgramaSIGE3 As Boolean, ByVal varWebServiceSIGE3 As String, ByVal varDCPodeMexerSumarios As Boolean, ByVal varDTPodeMarcarFaltas As Boolean, ByVal varNumeroMaximoMinutosParaFazerSumario As Integer, ByVal varDCMexeHabilitacoes As Boolean, ByVal varLimitarSumariosAosTemposModulos As Boolean, ByVal varConfigurarTipoSumario As Boolean, ByVal varDTPodeApagarFaltas As Boolean, ByVal varProfessorPodeMudarModuloSumario As Boolean, ByVal varAnoCurricular123 As Boolean, ByVal varUsaCriteriosAvaliacao As Boolean, ByVal varTextoInicialCertidaoHabilitacoes As String, ByVal varDCMexeAreaAdministrativa As Boolean, ByVal varAreaGestaoAcessoTodosDocentes As Boolean, ByVal varSumariosFCTPorAluno As Boolean, ByVal varSumariosPAPPorAluno As Boolean, ByVal varAutorizacaoNotasPeloDT As Boolean, ByVal varUsaObjetivosDeAvaliacao As Boolean, ByVal varTipoMXPortaria235 As Integer, ByVal varNotificacaoLimiteFaltas As Boolean, ByVal varUsaCursosAngola As Boolean)
            ' The parameterless constructor applies the defaults and marks the object new, so the
            ' Save below inserts rather than updates.
            Dim item As New Configuracao()
            ' Assigned even when 0, so an inserted row never gets a NULL FK_Escola. For example,
            ' varFk_Escola = 0 leaves Fk_EscolaHasValue True on the saved object.
            item.Fk_Escola = varFk_Escola
            ' From here each of the 40 Boolean arguments stores a concrete True or False, so no
            ' flag ends up NULL after Insert.
            item.NumeroNaPautaProcesso = varNumeroNaPautaProcesso
            item.TotalFaltasPorAnoLectivo = varTotalFaltasPorAnoLectivo
            ' String arguments go in unchanged. A 60-character server name is handed to
            ' SetColumnValue, although the column is declared with length 50.
            item.ServidorGestRec = varServidorGestRec
            item.Smtp = varSmtp
            item.LoginSMTP = varLoginSMTP
            item.PasswSMTP = varPasswSMTP
            ' varCreatedOn is written as given, so the caller decides the creation date instead of
            ' the column's getdate() default.
            item.CreatedOn = varCreatedOn
            ' The user name passed to Save at the end is a separate value. CreatedBy holds only
            ' varCreatedBy.
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.UsaProgramaDordazo = varUsaProgramaDordazo
            item.UsaProgramaGestRec = varUsaProgramaGestRec
            item.UsaProgramaGestRecP = varUsaProgramaGestRecP
            item.MarcacaoSumariosDiaria = varMarcacaoSumariosDiaria
            item.SumariosObrigatoriosFaltas = varSumariosObrigatoriosFaltas
            item.OrdemNaturalModulos = varOrdemNaturalModulos
            item.OrdemTurmaPeloNumeroMatricula = varOrdemTurmaPeloNumeroMatricula
            item.EnderecoHTTP = varEnderecoHTTP
            item.MostraEnderecoHTTP = varMostraEnderecoHTTP
            item.MostraLicencaNosRelatorios = varMostraLicencaNosRelatorios
            item.ProfessorPodeApagarSumario = varProfessorPodeApagarSumario
            item.OrdemPautasAlfabetica = varOrdemPautasAlfabetica
            ' Example: varNumMinutosUmTempo = 45 stores 45, and passing 0 stores a real 0 rather
            ' than NULL.
            item.NumMinutosUmTempo = varNumMinutosUmTempo
            item.SumariosPorHoraInicioFim = varSumariosPorHoraInicioFim
            ' The day limit is written as given. The minute limit is assigned separately, further
            ' down.
            item.NumeroMaximoDiasParaFazerSumario = varNumeroMaximoDiasParaFazerSumario
            item.FaltasRecupParaLimiteFaltas = varFaltasRecupParaLimiteFaltas
            item.UsarGamaIPs = varUsarGamaIPs
            item.SumariosPeloHorario = varSumariosPeloHorario
            item.ProfessorPodeApagarFaltas = varProfessorPodeApagarFaltas
            ' The port is text, so a caller passes "587" rather than 587.
            item.PortaSMTP = varPortaSMTP
            item.SMTPEnableSSL = varSMTPEnableSSL
            item.SMTPUseDefaultCredentials = varSMTPUseDefaultCredentials
            item.MostraConfigSMTP = varMostraConfigSMTP
            item.UsaProgramaSIGE2 = varUsaProgramaSIGE2
            item.UsaProgramaSIGE3 = varUsaProgramaSIGE3
            ' Set independently of varUsaProgramaSIGE3, so a row may carry text here with that
            ' flag False.
            item.WebServiceSIGE3 = varWebServiceSIGE3
            item.DCPodeMexerSumarios = varDCPodeMexerSumarios
            item.DTPodeMarcarFaltas = varDTPodeMarcarFaltas
            ' Written as a concrete number, like the other Int32 values.
            item.NumeroMaximoMinutosParaFazerSumario = varNumeroMaximoMinutosParaFazerSumario
            item.DCMexeHabilitacoes = varDCMexeHabilitacoes
            item.LimitarSumariosAosTemposModulos = varLimitarSumariosAosTemposModulos
            item.ConfigurarTipoSumario = varConfigurarTipoSumario
            item.DTPodeApagarFaltas = varDTPodeApagarFaltas
            item.ProfessorPodeMudarModuloSumario = varProfessorPodeMudarModuloSumario
            item.AnoCurricular123 = varAnoCurricular123
            item.UsaCriteriosAvaliacao = varUsaCriteriosAvaliacao
            ' The 255-character text column. Its length is not checked before Save.
            item.TextoInicialCertidaoHabilitacoes = varTextoInicialCertidaoHabilitacoes
            item.DCMexeAreaAdministrativa = varDCMexeAreaAdministrativa
            item.AreaGestaoAcessoTodosDocentes = varAreaGestaoAcessoTodosDocentes
            item.SumariosFCTPorAluno = varSumariosFCTPorAluno
            item.SumariosPAPPorAluno = varSumariosPAPPorAluno
            item.AutorizacaoNotasPeloDT = varAutorizacaoNotasPeloDT
            item.UsaObjetivosDeAvaliacao = varUsaObjetivosDeAvaliacao
            ' Any Integer is stored, and 0 becomes a real 0.
            item.TipoMXPortaria235 = varTipoMXPortaria235
            item.NotificacaoLimiteFaltas = varNotificacaoLimiteFaltas
            ' Last of the 57 column assignments. The auto-increment key is not among them.
            item.UsaCursosAngola = varUsaCursosAngola
            ' Outside a web request there is no HttpContext, so the name of the thread's current
            ' principal is passed to Save. Inside a request, the request's user name is passed.
            ' Both branches must stay so that the same method works from web pages and from
            ' non-web callers.
            If System.Web.HttpContext.Current Is Nothing Then
                ' Reached whenever HttpContext.Current is Nothing. The name passed belongs to the
                ' principal attached to the current thread.
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                ' Inside a web request, the request user's name goes to Save instead.
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Rewrites the whole D_Configuracao row whose key is varPk_Configuracao. Every parameter
        ''' is a plain value type or string, so no Boolean, Integer or DateTime column can be set to
        ''' NULL here. Passing False stores False, and the matching HasValue property then reads
        ''' True.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Configuracao As Integer, ByVal varFk_Escola As Integer, ByVal varNumeroNaPautaProcesso As Boolean, ByVal varTotalFaltasPorAnoLectivo As Boolean, ByVal varServidorGestRec As String, ByVal varSmtp As String, ByVal varLoginSMTP As String, ByVal varPasswSMTP As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varUsaProgramaDordazo As Boolean, ByVal varUsaProgramaGestRec As Boolean, ByVal varUsaProgramaGestRecP As Boolean, ByVal varMarcacaoSumariosDiaria As Boolean, ByVal varSumariosObrigatoriosFaltas As Boolean, ByVal varOrdemNaturalModulos As Boolean, ByVal varOrdemTurmaPeloNumeroMatricula As Boolean, ByVal varEnderecoHTTP As String, ByVal varMostraEnderecoHTTP As Boolean, ByVal varMostraLicencaNosRelatorios As Boolean, ByVal varProfessorPodeApagarSumario As Boolean, ByVal varOrdemPautasAlfabetica As Boolean, ByVal varNumMinutosUmTempo As Integer, ByVal varSumariosPorHoraInicioFim As Boolean, ByVal varNumeroMaximoDiasParaFazerSumario As Integer, ByVal varFaltasRecupParaLimiteFaltas As Boolean, ByVal varUsarGamaIPs As Boolean, ByVal varSumariosPeloHorario As Boolean, ByVal varProfessorPodeApagarFaltas As Boolean, ByVal varPortaSMTP As String, ByVal varSMTPEnableSSL As Boolean, ByVal varSMTPUseDefaultCredentials As Boolean, ByVal varMostraConfigSMTP As Boolean, ByVal varUsaProgramaSIGE2 As Boolean, ByVal varUsaProgramaSIGE3 As Boolean, ByVal varWebServiceSIGE3 As String, ByVal varDCPodeMexerSumarios As Boolean, ByVal varDTPodeMarcarFaltas As Boolean, ByVal varNumeroMaximoMinutosParaFazerSumario As Integer, ByVal varDCMexeHabilitacoes As Boolean, ByVal varLimitarSumariosAosTemposModulos As Boolean, ByVal varConfigurarTipoSumario As Boolean, ByVal varDTPodeApagarFaltas As Boolean, ByVal varProfessorPodeMudarModuloSumario As Boolean, ByVal varAnoCurricular123 As Boolean, ByVal varUsaCriteriosAvaliacao As Boolean, ByVal varTextoInicialCertidaoHabilitacoes As String, ByVal varDCMexeAreaAdministrativa As Boolean, ByVal varAreaGestaoAcessoTodosDocentes As Boolean, ByVal varSumariosFCTPorAluno As Boolean, ByVal varSumariosPAPPorAluno As Boolean, ByVal varAutorizacaoNotasPeloDT As Boolean, ByVal varUsaObjetivosDeAvaliacao As Boolean, ByVal varTipoMXPortaria235 As Integer, ByVal varNotificacaoLimiteFaltas As Boolean, ByVal varUsaCursosAngola As Boolean)
            ' The row is not read from the database before the write. Every column is overwritten
            ' with the arguments, so a caller changing one setting must pass the current values of
            ' all the others. Otherwise they are replaced, for example by False or 0.
            Dim item As New Configuracao()
            ' The key is the only thing that picks the target row. It must be set on the object
            ' before Save, because the update is keyed on it.
            item.Pk_Configuracao = varPk_Configuracao
            ' From here the assignments mirror Insert one for one, in the same column order.
            item.Fk_Escola = varFk_Escola
            item.NumeroNaPautaProcesso = varNumeroNaPautaProcesso
            item.TotalFaltasPorAnoLectivo = varTotalFaltasPorAnoLectivo
            item.ServidorGestRec = varServidorGestRec
            item.Smtp = varSmtp
            item.LoginSMTP = varLoginSMTP
            item.PasswSMTP = varPasswSMTP
            ' CreatedOn and CreatedBy are overwritten too, so the original creation date and
            ' author survive only if the caller passes them back unchanged.
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Every Boolean argument writes a concrete value, so no flag can be put back to NULL
            ' through Update.
            item.UsaProgramaDordazo = varUsaProgramaDordazo
            item.UsaProgramaGestRec = varUsaProgramaGestRec
            item.UsaProgramaGestRecP = varUsaProgramaGestRecP
            item.MarcacaoSumariosDiaria = varMarcacaoSumariosDiaria
            item.SumariosObrigatoriosFaltas = varSumariosObrigatoriosFaltas
            item.OrdemNaturalModulos = varOrdemNaturalModulos
            item.OrdemTurmaPeloNumeroMatricula = varOrdemTurmaPeloNumeroMatricula
            item.EnderecoHTTP = varEnderecoHTTP
            item.MostraEnderecoHTTP = varMostraEnderecoHTTP
            item.MostraLicencaNosRelatorios = varMostraLicencaNosRelatorios
            item.ProfessorPodeApagarSumario = varProfessorPodeApagarSumario
            item.OrdemPautasAlfabetica = varOrdemPautasAlfabetica
            ' Example: to keep a stored 45, the caller must pass 45 again. Passing 0 replaces it
            ' with 0.
            item.NumMinutosUmTempo = varNumMinutosUmTempo
            item.SumariosPorHoraInicioFim = varSumariosPorHoraInicioFim
            item.NumeroMaximoDiasParaFazerSumario = varNumeroMaximoDiasParaFazerSumario
            item.FaltasRecupParaLimiteFaltas = varFaltasRecupParaLimiteFaltas
            item.UsarGamaIPs = varUsarGamaIPs
            item.SumariosPeloHorario = varSumariosPeloHorario
            item.ProfessorPodeApagarFaltas = varProfessorPodeApagarFaltas
            ' Text is passed as given, so the existing port string is replaced by varPortaSMTP.
            item.PortaSMTP = varPortaSMTP
            item.SMTPEnableSSL = varSMTPEnableSSL
            item.SMTPUseDefaultCredentials = varSMTPUseDefaultCredentials
            item.MostraConfigSMTP = varMostraConfigSMTP
            item.UsaProgramaSIGE2 = varUsaProgramaSIGE2
            item.UsaProgramaSIGE3 = varUsaProgramaSIGE3
            item.WebServiceSIGE3 = varWebServiceSIGE3
            item.DCPodeMexerSumarios = varDCPodeMexerSumarios
            item.DTPodeMarcarFaltas = varDTPodeMarcarFaltas
            item.NumeroMaximoMinutosParaFazerSumario = varNumeroMaximoMinutosParaFazerSumario
            item.DCMexeHabilitacoes = varDCMexeHabilitacoes
            item.LimitarSumariosAosTemposModulos = varLimitarSumariosAosTemposModulos
            item.ConfigurarTipoSumario = varConfigurarTipoSumario
            item.DTPodeApagarFaltas = varDTPodeApagarFaltas
            item.ProfessorPodeMudarModuloSumario = varProfessorPodeMudarModuloSumario
            item.AnoCurricular123 = varAnoCurricular123
            item.UsaCriteriosAvaliacao = varUsaCriteriosAvaliacao
            item.TextoInicialCertidaoHabilitacoes = varTextoInicialCertidaoHabilitacoes
            item.DCMexeAreaAdministrativa = varDCMexeAreaAdministrativa
            item.AreaGestaoAcessoTodosDocentes = varAreaGestaoAcessoTodosDocentes
            item.SumariosFCTPorAluno = varSumariosFCTPorAluno
            item.SumariosPAPPorAluno = varSumariosPAPPorAluno
            item.AutorizacaoNotasPeloDT = varAutorizacaoNotasPeloDT
            item.UsaObjetivosDeAvaliacao = varUsaObjetivosDeAvaliacao
            item.TipoMXPortaria235 = varTipoMXPortaria235
            item.NotificacaoLimiteFaltas = varNotificacaoLimiteFaltas
            ' Last of the 57 column assignments. With the key set above, all 58 columns of the
            ' description receive a value.
            item.UsaCursosAngola = varUsaCursosAngola
            ' The constructor above calls MarkNew, so IsNew must be reset after construction.
            ' Without it, Save would try to insert a row carrying this key instead of updating the
            ' existing row with that key.
            item.IsNew = False
            ' Same rule as in Insert: the user name comes from the thread principal when no
            ' HttpContext exists, and from the request user otherwise.
            If System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Each typed column property reads the schema by position, and the positions follow the
        ''' order of the tbl.Columns.Add calls in GetTableSchema. PK_Configuracao is added first, so
        ''' it sits at index 0. If an Add call is inserted, removed or moved, every later index
        ''' shifts. For example, a new column added before FK_Escola would make Fk_EscolaColumn
        ''' return that new column, with no error raised.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ConfiguracaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        ''' <summary>
        ''' Index 1, FK_Escola, the nullable Int32 that Fk_Escola maps from NULL to 0.
        ''' </summary>
        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        ''' <summary>
        ''' Index 2, the third Add call.
        ''' </summary>
        Public Shared ReadOnly Property NumeroNaPautaProcessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property TotalFaltasPorAnoLectivoColumn() As TableSchema.TableColumn
            Get
                ' Index 3, the fourth Add call, TotalFaltasPorAnoLectivo.
                Return Schema.Columns(3)
            End Get
        End Property

        ''' <summary>
        ''' Index 4. ServidorGestRec is the first text column in the Add order.
        ''' </summary>
        Public Shared ReadOnly Property ServidorGestRecColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        ''' <summary>
        ''' Index 5, the column stored as "SMTP".
        ''' </summary>
        Public Shared ReadOnly Property SmtpColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property LoginSMTPColumn() As TableSchema.TableColumn
            Get
                ' Index 6, the seventh Add call, LoginSMTP.
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property PasswSMTPColumn() As TableSchema.TableColumn
            Get
                ' Index 7, the eighth Add call, PasswSMTP.
                Return Schema.Columns(7)
            End Get
        End Property

        ''' <summary>
        ''' Index 8. The audit columns run from 8 to 11 in the order CreatedOn, CreatedBy,
        ''' ModifiedOn, ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                ' Index 9, the text column CreatedBy.
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 10, the DateTime column ModifiedOn.
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                ' Index 11, ModifiedBy, the last audit column.
                Return Schema.Columns(11)
            End Get
        End Property

        ''' <summary>
        ''' Index 12. This is where the setting columns resume after the audit columns.
        ''' </summary>
        Public Shared ReadOnly Property UsaProgramaDordazoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property UsaProgramaGestRecColumn() As TableSchema.TableColumn
            Get
                ' Index 13, the fourteenth Add call, UsaProgramaGestRec.
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property UsaProgramaGestRecPColumn() As TableSchema.TableColumn
            Get
                ' Index 14, UsaProgramaGestRecP.
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property MarcacaoSumariosDiariaColumn() As TableSchema.TableColumn
            Get
                ' Index 15, MarcacaoSumariosDiaria.
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property SumariosObrigatoriosFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 16, SumariosObrigatoriosFaltas.
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemNaturalModulosColumn() As TableSchema.TableColumn
            Get
                ' Index 17, OrdemNaturalModulos.
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemTurmaPeloNumeroMatriculaColumn() As TableSchema.TableColumn
            Get
                ' Index 18, OrdemTurmaPeloNumeroMatricula.
                Return Schema.Columns(18)
            End Get
        End Property

        Public Shared ReadOnly Property EnderecoHTTPColumn() As TableSchema.TableColumn
            Get
                ' Index 19, the 255-character EnderecoHTTP text.
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property MostraEnderecoHTTPColumn() As TableSchema.TableColumn
            Get
                ' Index 20, the Boolean MostraEnderecoHTTP.
                Return Schema.Columns(20)
            End Get
        End Property

        Public Shared ReadOnly Property MostraLicencaNosRelatoriosColumn() As TableSchema.TableColumn
            Get
                ' Index 21, MostraLicencaNosRelatorios.
                Return Schema.Columns(21)
            End Get
        End Property

        Public Shared ReadOnly Property ProfessorPodeApagarSumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 22, ProfessorPodeApagarSumario.
                Return Schema.Columns(22)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemPautasAlfabeticaColumn() As TableSchema.TableColumn
            Get
                ' Index 23, OrdemPautasAlfabetica.
                Return Schema.Columns(23)
            End Get
        End Property

        Public Shared ReadOnly Property NumMinutosUmTempoColumn() As TableSchema.TableColumn
            Get
                ' Index 24, the Int32 NumMinutosUmTempo.
                Return Schema.Columns(24)
            End Get
        End Property

        Public Shared ReadOnly Property SumariosPorHoraInicioFimColumn() As TableSchema.TableColumn
            Get
                ' Index 25, SumariosPorHoraInicioFim.
                Return Schema.Columns(25)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroMaximoDiasParaFazerSumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 26, the Int32 NumeroMaximoDiasParaFazerSumario.
                Return Schema.Columns(26)
            End Get
        End Property

        Public Shared ReadOnly Property FaltasRecupParaLimiteFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 27, FaltasRecupParaLimiteFaltas.
                Return Schema.Columns(27)
            End Get
        End Property

        Public Shared ReadOnly Property UsarGamaIPsColumn() As TableSchema.TableColumn
            Get
                ' Index 28, UsarGamaIPs.
                Return Schema.Columns(28)
            End Get
        End Property

        Public Shared ReadOnly Property SumariosPeloHorarioColumn() As TableSchema.TableColumn
            Get
                ' Index 29, SumariosPeloHorario.
                Return Schema.Columns(29)
            End Get
        End Property

        Public Shared ReadOnly Property ProfessorPodeApagarFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 30, ProfessorPodeApagarFaltas.
                Return Schema.Columns(30)
            End Get
        End Property

        ''' <summary>
        ''' Index 31, the text column that holds the SMTP port.
        ''' </summary>
        Public Shared ReadOnly Property PortaSMTPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(31)
            End Get
        End Property

        Public Shared ReadOnly Property SMTPEnableSSLColumn() As TableSchema.TableColumn
            Get
                ' Index 32, SMTPEnableSSL.
                Return Schema.Columns(32)
            End Get
        End Property

        Public Shared ReadOnly Property SMTPUseDefaultCredentialsColumn() As TableSchema.TableColumn
            Get
                ' Index 33, SMTPUseDefaultCredentials.
                Return Schema.Columns(33)
            End Get
        End Property

        Public Shared ReadOnly Property MostraConfigSMTPColumn() As TableSchema.TableColumn
            Get
                ' Index 34, MostraConfigSMTP.
                Return Schema.Columns(34)
            End Get
        End Property

        Public Shared ReadOnly Property UsaProgramaSIGE2Column() As TableSchema.TableColumn
            Get
                ' Index 35, UsaProgramaSIGE2.
                Return Schema.Columns(35)
            End Get
        End Property

        Public Shared ReadOnly Property UsaProgramaSIGE3Column() As TableSchema.TableColumn
            Get
                ' Index 36, UsaProgramaSIGE3.
                Return Schema.Columns(36)
            End Get
        End Property

        ''' <summary>
        ''' Index 37, the 255-character web service text.
        ''' </summary>
        Public Shared ReadOnly Property WebServiceSIGE3Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(37)
            End Get
        End Property

        Public Shared ReadOnly Property DCPodeMexerSumariosColumn() As TableSchema.TableColumn
            Get
                ' Index 38, DCPodeMexerSumarios.
                Return Schema.Columns(38)
            End Get
        End Property

        Public Shared ReadOnly Property DTPodeMarcarFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 39, DTPodeMarcarFaltas.
                Return Schema.Columns(39)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroMaximoMinutosParaFazerSumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 40, the Int32 NumeroMaximoMinutosParaFazerSumario.
                Return Schema.Columns(40)
            End Get
        End Property

        Public Shared ReadOnly Property DCMexeHabilitacoesColumn() As TableSchema.TableColumn
            Get
                ' Index 41, DCMexeHabilitacoes.
                Return Schema.Columns(41)
            End Get
        End Property

        Public Shared ReadOnly Property LimitarSumariosAosTemposModulosColumn() As TableSchema.TableColumn
            Get
                ' Index 42, LimitarSumariosAosTemposModulos.
                Return Schema.Columns(42)
            End Get
        End Property

        Public Shared ReadOnly Property ConfigurarTipoSumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 43, ConfigurarTipoSumario.
                Return Schema.Columns(43)
            End Get
        End Property

        Public Shared ReadOnly Property DTPodeApagarFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 44, DTPodeApagarFaltas.
                Return Schema.Columns(44)
            End Get
        End Property

        Public Shared ReadOnly Property ProfessorPodeMudarModuloSumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 45, ProfessorPodeMudarModuloSumario.
                Return Schema.Columns(45)
            End Get
        End Property

        Public Shared ReadOnly Property AnoCurricular123Column() As TableSchema.TableColumn
            Get
                ' Index 46, AnoCurricular123.
                Return Schema.Columns(46)
            End Get
        End Property

        Public Shared ReadOnly Property UsaCriteriosAvaliacaoColumn() As TableSchema.TableColumn
            Get
                ' Index 47, UsaCriteriosAvaliacao.
                Return Schema.Columns(47)
            End Get
        End Property

        ''' <summary>
        ''' Index 48, the 255-character certificate text.
        ''' </summary>
        Public Shared ReadOnly Property TextoInicialCertidaoHabilitacoesColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(48)
            End Get
        End Property

        Public Shared ReadOnly Property DCMexeAreaAdministrativaColumn() As TableSchema.TableColumn
            Get
                ' Index 49, DCMexeAreaAdministrativa.
                Return Schema.Columns(49)
            End Get
        End Property

        Public Shared ReadOnly Property AreaGestaoAcessoTodosDocentesColumn() As TableSchema.TableColumn
            Get
                ' Index 50, AreaGestaoAcessoTodosDocentes.
                Return Schema.Columns(50)
            End Get
        End Property

        Public Shared ReadOnly Property SumariosFCTPorAlunoColumn() As TableSchema.TableColumn
            Get
                ' Index 51, SumariosFCTPorAluno.
                Return Schema.Columns(51)
            End Get
        End Property

        Public Shared ReadOnly Property SumariosPAPPorAlunoColumn() As TableSchema.TableColumn
            Get
                ' Index 52, SumariosPAPPorAluno.
                Return Schema.Columns(52)
            End Get
        End Property

        Public Shared ReadOnly Property AutorizacaoNotasPeloDTColumn() As TableSchema.TableColumn
            Get
                ' Index 53, AutorizacaoNotasPeloDT.
                Return Schema.Columns(53)
            End Get
        End Property

        Public Shared ReadOnly Property UsaObjetivosDeAvaliacaoColumn() As TableSchema.TableColumn
            Get
                ' Index 54, UsaObjetivosDeAvaliacao.
                Return Schema.Columns(54)
            End Get
        End Property

        ''' <summary>
        ''' Index 55, the Int32 column read as 0 when NULL.
        ''' </summary>
        Public Shared ReadOnly Property TipoMXPortaria235Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(55)
            End Get
        End Property

        Public Shared ReadOnly Property NotificacaoLimiteFaltasColumn() As TableSchema.TableColumn
            Get
                ' Index 56, NotificacaoLimiteFaltas, the Boolean just before the last column.
                Return Schema.Columns(56)
            End Get
        End Property

        ''' <summary>
        ''' Index 57 is the last of the 58 columns added in GetTableSchema. A column appended after
        ''' UsaCursosAngola would take index 58, and all the indexes above stay valid only if new
        ''' Add calls go at the end.
        ''' </summary>
        Public Shared ReadOnly Property UsaCursosAngolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(57)
            End Get
        End Property

#End Region
    End Class
End Namespace
