' Maps the FicheiroAtasDTProfissional table of the SubSonicProviderImagens provider to a SubSonic
' ActiveRecord. A shared table schema with nine columns is built on first use. Typed properties
' read and write those columns by name, and two shared methods insert or update a row from plain
' arguments. Every constructor and the Schema property go through GetTableSchema, which builds the
' schema once, stores it as BaseSchema and registers it with the provider, so it must run before
' any column is read, loaded or queried. Nullable integer and date columns appear as non-nullable
' properties with a fallback value, each paired with a HasValue property that reads or sets the
' database null. The *Column properties index the schema in the order GetTableSchema adds the
' columns.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DALIMAGENS

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the FicheiroAtasDTProfissional table.
    ''' </summary>
    <Serializable()> _
    Public Class FicheiroAtasDTProfissional
        Inherits ActiveRecord(Of FicheiroAtasDTProfissional)

        ''' <summary>
        ''' Builds the schema first so SetDefaults and the column accessors have columns to work
        ''' with, then marks the record new so a later Save inserts it.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this never calls SetDefaults: when
        ''' useDatabaseDefaults is True it calls ForceDefaults instead, and when False it applies no
        ''' defaults at all, but the record is still marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Defaults are set before LoadByKey, so values loaded for the row with primary key keyID
        ''' replace them; this constructor does not call MarkNew.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Same sequence as the key constructor, but the row is found by any column name and value,
        ''' for example Columns.Assunto with a subject string.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Used by every constructor and by Schema; it only forwards to GetTableSchema, which does
        ''' nothing once the schema is initialised.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema when BaseSchema is still Nothing, so shared helpers such as
        ''' CreateQuery and the *Column properties work before any instance has been created.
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
            ' Guard so the schema is built and registered with the provider only once; later calls
            ' return without replacing BaseSchema.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table
                ' The table is bound to the SubSonicProviderImagens provider and the dbo schema,
                ' so every query built from this schema runs through that provider.
                schemaTable = New TableSchema.Table("FicheiroAtasDTProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns
                Dim colvarPkFicheiroAtasDTProfissional As New TableSchema.TableColumn(schemaTable)
                colvarPkFicheiroAtasDTProfissional.ColumnName = "PK_FicheiroAtasDTProfissional"
                colvarPkFicheiroAtasDTProfissional.DataType = DbType.Int32
                colvarPkFicheiroAtasDTProfissional.MaxLength = 0
                ' The key is auto-incremented and not nullable, and neither Insert below nor the
                ' controller's Insert assigns it.
                colvarPkFicheiroAtasDTProfissional.AutoIncrement = True
                colvarPkFicheiroAtasDTProfissional.IsNullable = False
                colvarPkFicheiroAtasDTProfissional.IsPrimaryKey = True
                colvarPkFicheiroAtasDTProfissional.IsForeignKey = False
                colvarPkFicheiroAtasDTProfissional.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkFicheiroAtasDTProfissional)
                ' IsForeignKey is False despite the FK_ prefix, so the schema declares no relation
                ' to another table. Because the column is nullable, its property has a HasValue
                ' companion.
                Dim colvarFkEquipaPedagogicaActas As New TableSchema.TableColumn(schemaTable)
                colvarFkEquipaPedagogicaActas.ColumnName = "FK_EquipaPedagogicaActas"
                colvarFkEquipaPedagogicaActas.DataType = DbType.Int32
                colvarFkEquipaPedagogicaActas.MaxLength = 0
                colvarFkEquipaPedagogicaActas.AutoIncrement = False
                colvarFkEquipaPedagogicaActas.IsNullable = True
                colvarFkEquipaPedagogicaActas.IsPrimaryKey = False
                colvarFkEquipaPedagogicaActas.IsForeignKey = False
                colvarFkEquipaPedagogicaActas.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkEquipaPedagogicaActas)
                Dim colvarAssunto As New TableSchema.TableColumn(schemaTable)
                colvarAssunto.ColumnName = "Assunto"
                colvarAssunto.DataType = DbType.AnsiString
                ' 255 is the declared maximum length of this AnsiString column; NomeFicheiro uses
                ' the same limit, and CreatedBy and ModifiedBy use 50.
                colvarAssunto.MaxLength = 255
                colvarAssunto.AutoIncrement = False
                colvarAssunto.IsNullable = True
                colvarAssunto.IsPrimaryKey = False
                colvarAssunto.IsForeignKey = False
                colvarAssunto.IsReadOnly = False
                schemaTable.Columns.Add(colvarAssunto)
                Dim colvarNomeFicheiro As New TableSchema.TableColumn(schemaTable)
                colvarNomeFicheiro.ColumnName = "NomeFicheiro"
                colvarNomeFicheiro.DataType = DbType.AnsiString
                colvarNomeFicheiro.MaxLength = 255
                colvarNomeFicheiro.AutoIncrement = False
                colvarNomeFicheiro.IsNullable = True
                colvarNomeFicheiro.IsPrimaryKey = False
                colvarNomeFicheiro.IsForeignKey = False
                colvarNomeFicheiro.IsReadOnly = False
                schemaTable.Columns.Add(colvarNomeFicheiro)
                Dim colvarFicheiroAnexo As New TableSchema.TableColumn(schemaTable)
                colvarFicheiroAnexo.ColumnName = "FicheiroAnexo"
                colvarFicheiroAnexo.DataType = DbType.Binary
                ' MaxLength here equals Int32.MaxValue for this Binary column.
                colvarFicheiroAnexo.MaxLength = 2147483647
                colvarFicheiroAnexo.AutoIncrement = False
                colvarFicheiroAnexo.IsNullable = True
                colvarFicheiroAnexo.IsPrimaryKey = False
                colvarFicheiroAnexo.IsForeignKey = False
                colvarFicheiroAnexo.IsReadOnly = False
                schemaTable.Columns.Add(colvarFicheiroAnexo)
                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)
                Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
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
                ' BaseSchema is assigned before the provider registration, so Schema returns this
                ' table from here on without calling GetTableSchema again.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProviderImagens").AddSchema("FicheiroAtasDTProfissional", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new SubSonic Query over this table, building the schema first through Schema
        ''' if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region "Props"

        ''' <summary>
        ''' Reads and writes are keyed by the Columns name, which is spelled
        ''' PK_FicheiroAtasDTProfissional, while the property and XML attribute use Pk_.
        ''' </summary>
        <XmlAttribute("Pk_FicheiroAtasDTProfissional")> _
        Public Property Pk_FicheiroAtasDTProfissional() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_FicheiroAtasDTProfissional)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_FicheiroAtasDTProfissional, value)
            End Set
        End Property

        <XmlAttribute("Fk_EquipaPedagogicaActas")> _
        Public Property Fk_EquipaPedagogicaActas() As Integer
            Get
                ' The column is nullable, so it is read as Integer? and a database null comes back
                ' as 0. Through this property a null cannot be told apart from a stored 0;
                ' Fk_EquipaPedagogicaActasHasValue makes that distinction.
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_EquipaPedagogicaActas)

                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer assigned here, including 0, is stored as a non-null value; only the
                ' HasValue setter can write null.
                SetColumnValue(Columns.Fk_EquipaPedagogicaActas, value)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML serialization. It reports and controls only whether the column is
        ''' null, not its value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EquipaPedagogicaActasHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_EquipaPedagogicaActas) IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                ' False always writes Nothing to the column. True writes 0 only when the column is
                ' currently null, and leaves an existing value such as 42 untouched.
                Dim valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_EquipaPedagogicaActas)
                If Not value Then
                    SetColumnValue(Columns.Fk_EquipaPedagogicaActas, Nothing)
                ElseIf value And valueInDb Is Nothing Then
                    SetColumnValue(Columns.Fk_EquipaPedagogicaActas, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Assunto")> _
        Public Property Assunto() As String
            Get
                Return GetColumnValue(Of String)(Columns.Assunto)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Assunto, value)
            End Set
        End Property

        <XmlAttribute("NomeFicheiro")> _
        Public Property NomeFicheiro() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeFicheiro)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeFicheiro, value)
            End Set
        End Property

        <XmlAttribute("FicheiroAnexo")> _
        Public Property FicheiroAnexo() As Byte()
            Get
                ' Unlike the Integer and DateTime properties, this one has no fallback value and
                ' no HasValue companion.
                Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.FicheiroAnexo, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim varReturn As DateTime
                ' A null CreatedOn is reported as 1 January 1900, not as Nothing;
                ' CreatedOnHasValue tells a real value from this fallback.
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)

                If Not result.HasValue Then
                    varReturn = New Date(1900, 1, 1)
                Else
                    varReturn = result.Value
                End If

                Return varReturn
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.CreatedOn) IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                ' Mirrors the foreign key case. False writes Nothing, True on a null column writes
                ' the 1900-01-01 fallback date, and True on a non-null column changes nothing.
                Dim valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And valueInDb Is Nothing Then
                    SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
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
                Dim varReturn As DateTime
                ' Same fallback as CreatedOn: a null column reads as 1 January 1900.
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)

                If Not result.HasValue Then
                    varReturn = New Date(1900, 1, 1)
                Else
                    varReturn = result.Value
                End If

                Return varReturn
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn) IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                ' False clears the column to null; True fills in the 1900-01-01 fallback only if
                ' the column is null.
                Dim valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And valueInDb Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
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

#End Region

        'no foreign key tables defined (0)

        '/ <Summary>
        'Inserts a record, can be used with the Object Data Source
        '/ </Summary>
        Public Shared Sub Insert(ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varAssunto As String, ByVal varNomeFicheiro As String, ByVal varFicheiroAnexo As Byte(), ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor marks the item new, so Save below inserts, and the
            ' auto-increment key is left to the database.
            Dim item As New FicheiroAtasDTProfissional()

            ' Each argument goes through its property setter, so the foreign key and both dates
            ' are always stored as non-null values, with 0 stored as 0. Only the String and Byte()
            ' arguments can carry Nothing.
            item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
            item.Assunto = varAssunto
            item.NomeFicheiro = varNomeFicheiro
            item.FicheiroAnexo = varFicheiroAnexo
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Save receives the name of the current web request's user when HttpContext.Current
            ' exists, and otherwise the thread principal's name.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        '/ <Summary>
        'Updates a record, can be used with the Object Data Source
        '/ </Summary>
        Public Shared Sub Update(ByVal varPk_FicheiroAtasDTProfissional As Integer, ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varAssunto As String, ByVal varNomeFicheiro As String, ByVal varFicheiroAnexo As Byte(), ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The row is not read from the database first; the item is built entirely from the
            ' arguments.
            Dim item As New FicheiroAtasDTProfissional()

            ' The primary key identifies which existing row Save writes to.
            item.Pk_FicheiroAtasDTProfissional = varPk_FicheiroAtasDTProfissional
            item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
            item.Assunto = varAssunto
            item.NomeFicheiro = varNomeFicheiro
            item.FicheiroAnexo = varFicheiroAnexo
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Setting IsNew to False after the assignments makes Save update the row keyed by
            ' varPk_FicheiroAtasDTProfissional instead of inserting a new one.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region "Columns Struct"
        ''' <summary>
        ''' Index 0 holds only because the primary key is the first column added in GetTableSchema.
        ''' Each of these accessors goes through Schema, so the schema is built on first use.
        ''' </summary>
        Public Shared ReadOnly Property Pk_FicheiroAtasDTProfissionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EquipaPedagogicaActasColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property FicheiroAnexoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        ''' <summary>
        ''' Index 5 is CreatedOn only while GetTableSchema adds it sixth, after FicheiroAnexo.
        ''' </summary>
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
                ' Index 8 is the last column added, ModifiedBy.
                Return Schema.Columns(8)
            End Get
        End Property
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Database column names used by every property accessor. Each string must equal the
        ''' ColumnName set in GetTableSchema, or the accessors address a column the schema does not
        ''' have.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            ''' <summary>
            ''' The value uses the PK_ spelling of the database column, unlike the field name.
            ''' </summary>
            Public Shared Pk_FicheiroAtasDTProfissional As String = "PK_FicheiroAtasDTProfissional"
            Public Shared Fk_EquipaPedagogicaActas As String = "FK_EquipaPedagogicaActas"
            Public Shared Assunto As String = "Assunto"
            Public Shared NomeFicheiro As String = "NomeFicheiro"
            Public Shared FicheiroAnexo As String = "FicheiroAnexo"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
#End Region

    End Class

End Namespace
