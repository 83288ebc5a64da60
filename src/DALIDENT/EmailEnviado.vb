' Maps one row of the E_EmailEnviado table, reached through the SubSonicProviderIdentificacao
' provider, onto a SubSonic ActiveRecord object. The table schema is built once by GetTableSchema,
' kept in the shared BaseSchema and registered with the provider. Every constructor builds the
' schema before it applies defaults or loads data. Typed properties read and write column values
' by the string names held in the Columns structure. Nullable numeric, date and boolean columns
' get a companion HasValue property, and their getters return a fallback value in place of null.
' The shared Insert and Update take every column as a parameter and save under the current user's
' name, while the *Column accessors return schema columns by position.
#Region "  Imported Namespaces  "
Imports System
Imports System.Data
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
#End Region

Namespace DALIDENT
#Region "  Class Definition  "

    ''' <summary>
    ''' Serializable, so an instance and its column values can be serialized. The row's data and its
    ''' new-or-loaded state come from the ActiveRecord base through GetColumnValue, SetColumnValue,
    ''' MarkNew, IsNew and Save.
    ''' </summary>
    <Serializable()> _
    Public Class EmailEnviado
        Inherits ActiveRecord(Of EmailEnviado)

#Region " .ctors and Default Settings "

        ''' <summary>
        ''' Creates an empty record for insertion. The schema is built first so that SetDefaults can
        ''' work from its columns. MarkNew then makes a later Save insert a row rather than update
        ''' one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With False, no defaults are applied at all, unlike the parameterless constructor. With
        ''' True, ForceDefaults is used instead of SetDefaults. Either way the record is marked new,
        ''' so Save inserts it.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' A single wrapper around SetDefaults, so that the parameterless, key and column/value
        ''' constructors all apply defaults the same way.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Applies defaults and then loads the row whose primary key (PK_EmailEnviado) equals
        ''' keyID. It is not marked new, so a later Save works on the loaded row.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by an arbitrary column match. columnName should be one of the database names in
        ''' the Columns structure, such as "FK_Turma" and not the property name Fk_Turma.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared, so it can run before any instance exists, and cheap to call again because
        ''' GetTableSchema does nothing once the schema is initialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region " Schema "

        ''' <summary>
        ''' Lazily builds the schema on first access. This lets CreateQuery and the *Column
        ''' accessors be called without first creating an instance.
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
        ''' Builds the column list in a fixed order. The *Column accessors rely on that order by
        ''' index, so inserting, removing or reordering a column here shifts every accessor after
        ''' it. The IsSchemaInitialized guard keeps the work and the provider registration to the
        ''' first call.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As New TableSchema.Table("E_EmailEnviado", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colPk_EmailEnviado As New TableSchema.TableColumn(schema)
                ' Identity key: AutoIncrement means the database assigns the value on insert. That
                ' is why Insert never sets Pk_EmailEnviado, while Update must.
                colPk_EmailEnviado.ColumnName = "PK_EmailEnviado"
                colPk_EmailEnviado.DataType = DbType.Int32
                colPk_EmailEnviado.MaxLength = 0
                colPk_EmailEnviado.AutoIncrement = True
                colPk_EmailEnviado.IsNullable = False
                colPk_EmailEnviado.IsPrimaryKey = True
                colPk_EmailEnviado.IsForeignKey = False
                colPk_EmailEnviado.IsReadOnly = False
                schema.Columns.Add(colPk_EmailEnviado)

                Dim colPrograma As New TableSchema.TableColumn(schema)
                colPrograma.ColumnName = "Programa"
                ' AnsiString maps to a non-Unicode string type. MaxLength 50 is the declared
                ' column width, and the property setters do not check it.
                colPrograma.DataType = DbType.AnsiString
                colPrograma.MaxLength = 50
                colPrograma.AutoIncrement = False
                colPrograma.IsNullable = True
                colPrograma.IsPrimaryKey = False
                colPrograma.IsForeignKey = False
                colPrograma.IsReadOnly = False
                schema.Columns.Add(colPrograma)

                Dim colFk_Turma As New TableSchema.TableColumn(schema)
                colFk_Turma.ColumnName = "FK_Turma"
                colFk_Turma.DataType = DbType.Int32
                colFk_Turma.MaxLength = 0
                colFk_Turma.AutoIncrement = False
                colFk_Turma.IsNullable = True
                colFk_Turma.IsPrimaryKey = False
                colFk_Turma.IsForeignKey = False
                colFk_Turma.IsReadOnly = False
                schema.Columns.Add(colFk_Turma)

                Dim colFk_Professor As New TableSchema.TableColumn(schema)
                colFk_Professor.ColumnName = "FK_Professor"
                colFk_Professor.DataType = DbType.Int32
                colFk_Professor.MaxLength = 0
                colFk_Professor.AutoIncrement = False
                colFk_Professor.IsNullable = True
                colFk_Professor.IsPrimaryKey = False
                colFk_Professor.IsForeignKey = False
                colFk_Professor.IsReadOnly = False
                schema.Columns.Add(colFk_Professor)

                Dim colNIFProfessor As New TableSchema.TableColumn(schema)
                colNIFProfessor.ColumnName = "NIFProfessor"
                ' NIFProfessor is declared as Int32 like the foreign keys, so it is held as a
                ' number rather than as text.
                colNIFProfessor.DataType = DbType.Int32
                colNIFProfessor.MaxLength = 0
                colNIFProfessor.AutoIncrement = False
                colNIFProfessor.IsNullable = True
                colNIFProfessor.IsPrimaryKey = False
                colNIFProfessor.IsForeignKey = False
                colNIFProfessor.IsReadOnly = False
                schema.Columns.Add(colNIFProfessor)

                Dim colDataEnvio As New TableSchema.TableColumn(schema)
                colDataEnvio.ColumnName = "DataEnvio"
                colDataEnvio.DataType = DbType.DateTime
                colDataEnvio.MaxLength = 0
                colDataEnvio.AutoIncrement = False
                colDataEnvio.IsNullable = True
                colDataEnvio.IsPrimaryKey = False
                colDataEnvio.IsForeignKey = False
                colDataEnvio.IsReadOnly = False
                schema.Columns.Add(colDataEnvio)

                Dim colEmailDe As New TableSchema.TableColumn(schema)
                colEmailDe.ColumnName = "EmailDe"
                colEmailDe.DataType = DbType.AnsiString
                colEmailDe.MaxLength = 255
                colEmailDe.AutoIncrement = False
                colEmailDe.IsNullable = True
                colEmailDe.IsPrimaryKey = False
                colEmailDe.IsForeignKey = False
                colEmailDe.IsReadOnly = False
                schema.Columns.Add(colEmailDe)

                Dim colEmailPara As New TableSchema.TableColumn(schema)
                colEmailPara.ColumnName = "EmailPara"
                colEmailPara.DataType = DbType.AnsiString
                colEmailPara.MaxLength = 255
                colEmailPara.AutoIncrement = False
                colEmailPara.IsNullable = True
                colEmailPara.IsPrimaryKey = False
                colEmailPara.IsForeignKey = False
                colEmailPara.IsReadOnly = False
                schema.Columns.Add(colEmailPara)

                Dim colAssunto As New TableSchema.TableColumn(schema)
                colAssunto.ColumnName = "Assunto"
                colAssunto.DataType = DbType.AnsiString
                colAssunto.MaxLength = 255
                colAssunto.AutoIncrement = False
                colAssunto.IsNullable = True
                colAssunto.IsPrimaryKey = False
                colAssunto.IsForeignKey = False
                colAssunto.IsReadOnly = False
                schema.Columns.Add(colAssunto)

                Dim colTextoEmail As New TableSchema.TableColumn(schema)
                colTextoEmail.ColumnName = "TextoEmail"
                colTextoEmail.DataType = DbType.AnsiString
                ' Integer.MaxValue marks the message body as a column with no fixed length limit,
                ' unlike the 255-character subject and address columns.
                colTextoEmail.MaxLength = Integer.MaxValue
                colTextoEmail.AutoIncrement = False
                colTextoEmail.IsNullable = True
                colTextoEmail.IsPrimaryKey = False
                colTextoEmail.IsForeignKey = False
                colTextoEmail.IsReadOnly = False
                schema.Columns.Add(colTextoEmail)

                Dim colNomeDestinatario As New TableSchema.TableColumn(schema)
                colNomeDestinatario.ColumnName = "NomeDestinatario"
                colNomeDestinatario.DataType = DbType.AnsiString
                colNomeDestinatario.MaxLength = 255
                colNomeDestinatario.AutoIncrement = False
                colNomeDestinatario.IsNullable = True
                colNomeDestinatario.IsPrimaryKey = False
                colNomeDestinatario.IsForeignKey = False
                colNomeDestinatario.IsReadOnly = False
                schema.Columns.Add(colNomeDestinatario)

                Dim colEnvioComSucesso As New TableSchema.TableColumn(schema)
                colEnvioComSucesso.ColumnName = "EnvioComSucesso"
                ' Nullable Boolean: the column can hold null, true or false. The EnvioComSucesso
                ' getter turns null into False, so EnvioComSucessoHasValue is the only way to tell
                ' an unrecorded result from a failed one.
                colEnvioComSucesso.DataType = DbType.Boolean
                colEnvioComSucesso.MaxLength = 0
                colEnvioComSucesso.AutoIncrement = False
                colEnvioComSucesso.IsNullable = True
                colEnvioComSucesso.IsPrimaryKey = False
                colEnvioComSucesso.IsForeignKey = False
                colEnvioComSucesso.IsReadOnly = False
                schema.Columns.Add(colEnvioComSucesso)

                Dim colFk_Utilizador As New TableSchema.TableColumn(schema)
                colFk_Utilizador.ColumnName = "FK_Utilizador"
                colFk_Utilizador.DataType = DbType.Int32
                colFk_Utilizador.MaxLength = 0
                colFk_Utilizador.AutoIncrement = False
                colFk_Utilizador.IsNullable = True
                colFk_Utilizador.IsPrimaryKey = False
                colFk_Utilizador.IsForeignKey = False
                colFk_Utilizador.IsReadOnly = False
                schema.Columns.Add(colFk_Utilizador)

                Dim colTipoUtilizador As New TableSchema.TableColumn(schema)
                colTipoUtilizador.ColumnName = "TipoUtilizador"
                colTipoUtilizador.DataType = DbType.AnsiString
                colTipoUtilizador.MaxLength = 255
                colTipoUtilizador.AutoIncrement = False
                colTipoUtilizador.IsNullable = True
                colTipoUtilizador.IsPrimaryKey = False
                colTipoUtilizador.IsForeignKey = False
                colTipoUtilizador.IsReadOnly = False
                schema.Columns.Add(colTipoUtilizador)

                Dim colEnderecoIP As New TableSchema.TableColumn(schema)
                colEnderecoIP.ColumnName = "EnderecoIP"
                colEnderecoIP.DataType = DbType.AnsiString
                colEnderecoIP.MaxLength = 50
                colEnderecoIP.AutoIncrement = False
                colEnderecoIP.IsNullable = True
                colEnderecoIP.IsPrimaryKey = False
                colEnderecoIP.IsForeignKey = False
                colEnderecoIP.IsReadOnly = False
                schema.Columns.Add(colEnderecoIP)

                Dim colCreatedOn As New TableSchema.TableColumn(schema)
                ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary nullable columns
                ' here. Insert and Update pass explicit values for all four.
                colCreatedOn.ColumnName = "CreatedOn"
                colCreatedOn.DataType = DbType.DateTime
                colCreatedOn.MaxLength = 0
                colCreatedOn.AutoIncrement = False
                colCreatedOn.IsNullable = True
                colCreatedOn.IsPrimaryKey = False
                colCreatedOn.IsForeignKey = False
                colCreatedOn.IsReadOnly = False
                schema.Columns.Add(colCreatedOn)

                Dim colCreatedBy As New TableSchema.TableColumn(schema)
                colCreatedBy.ColumnName = "CreatedBy"
                colCreatedBy.DataType = DbType.AnsiString
                colCreatedBy.MaxLength = 50
                colCreatedBy.AutoIncrement = False
                colCreatedBy.IsNullable = True
                colCreatedBy.IsPrimaryKey = False
                colCreatedBy.IsForeignKey = False
                colCreatedBy.IsReadOnly = False
                schema.Columns.Add(colCreatedBy)

                Dim colModifiedOn As New TableSchema.TableColumn(schema)
                colModifiedOn.ColumnName = "ModifiedOn"
                colModifiedOn.DataType = DbType.DateTime
                colModifiedOn.MaxLength = 0
                colModifiedOn.AutoIncrement = False
                colModifiedOn.IsNullable = True
                colModifiedOn.IsPrimaryKey = False
                colModifiedOn.IsForeignKey = False
                colModifiedOn.IsReadOnly = False
                schema.Columns.Add(colModifiedOn)

                Dim colModifiedBy As New TableSchema.TableColumn(schema)
                colModifiedBy.ColumnName = "ModifiedBy"
                colModifiedBy.DataType = DbType.AnsiString
                colModifiedBy.MaxLength = 50
                colModifiedBy.AutoIncrement = False
                colModifiedBy.IsNullable = True
                colModifiedBy.IsPrimaryKey = False
                colModifiedBy.IsForeignKey = False
                colModifiedBy.IsReadOnly = False
                schema.Columns.Add(colModifiedBy)

                Dim colErroEnvio As New TableSchema.TableColumn(schema)
                colErroEnvio.ColumnName = "ErroEnvio"
                colErroEnvio.DataType = DbType.AnsiString
                ' ErroEnvio is limited to 4000 characters.
                colErroEnvio.MaxLength = 4000
                colErroEnvio.AutoIncrement = False
                colErroEnvio.IsNullable = True
                colErroEnvio.IsPrimaryKey = False
                colErroEnvio.IsForeignKey = False
                colErroEnvio.IsReadOnly = False
                schema.Columns.Add(colErroEnvio)

                ' BaseSchema must be set here, because the Schema property tests BaseSchema for
                ' Nothing to decide whether to build the schema again.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("E_EmailEnviado", schema)
            End If
        End Sub

#End Region

#Region " Query Accessor "

        ''' <summary>
        ''' Returns a SubSonic Query bound to this table. Going through Schema ensures the table
        ''' definition exists even if no instance has been created yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' Not nullable. The value is assigned by the database through AutoIncrement, so it only
        ''' means something after the row is loaded or saved.
        ''' </summary>
        <XmlAttribute("Pk_EmailEnviado")> _
        Public Property Pk_EmailEnviado() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_EmailEnviado)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_EmailEnviado, value)
            End Set
        End Property
        ''' <summary>
        ''' String properties pass values straight through. Length is not checked against MaxLength,
        ''' and no HasValue companion exists, so null is represented by Nothing itself.
        ''' </summary>
        <XmlAttribute("Programa")> _
        Public Property Programa() As String
            Get
                Return GetColumnValue(Of String)(Columns.Programa)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Programa, value)
            End Set
        End Property
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                ' The column is read as Nullable(Of Integer) so that a null in the database does
                ' not fail conversion. Null is then reported as 0.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                Return If(temp Is Nothing, 0, temp.Value)
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a concrete Integer, so assigning 0 writes 0, not null.
                ' Use Fk_TurmaHasValue = False to store null.
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        ''' <summary>
        ''' Exposes the null state that Fk_Turma hides. It carries XmlIgnore, so only the Fk_Turma
        ''' attribute appears in XML output.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                ' False clears the column to null. True on a null column stores 0, and True on a
                ' column that already has a value leaves it unchanged. Example: column null, set
                ' True, then Fk_Turma reads 0 and HasValue reads True.
                If Not value Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf value And Not temp.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, New Integer)
                End If
            End Set
        End Property
        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                ' Same null-to-0 mapping as Fk_Turma: a null FK_Professor and a stored 0 read the
                ' same here.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
                Return If(temp Is Nothing, 0, temp.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property
        ''' <summary>
        ''' Same three-way setter as Fk_TurmaHasValue: False stores null, True on null stores 0, and
        ''' True on an existing value keeps it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
                If Not value Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                ElseIf value And Not temp.HasValue Then
                    SetColumnValue(Columns.Fk_Professor, New Integer)
                End If
            End Set
        End Property
        <XmlAttribute("NIFProfessor")> _
        Public Property NIFProfessor() As Integer
            Get
                ' Null NIFProfessor reads as 0. Use NIFProfessorHasValue to tell the two apart.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NIFProfessor)
                Return If(temp Is Nothing, 0, temp.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.NIFProfessor, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property NIFProfessorHasValue() As Boolean
            Get
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NIFProfessor)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NIFProfessor)
                If Not value Then
                    SetColumnValue(Columns.NIFProfessor, Nothing)
                ElseIf value And Not temp.HasValue Then
                    SetColumnValue(Columns.NIFProfessor, New Integer)
                End If
            End Set
        End Property
        <XmlAttribute("DataEnvio")> _
        Public Property DataEnvio() As DateTime
            Get
                ' A null send date reads as 1 January 1900 rather than DateTime.MinValue, so
                ' callers comparing dates should check DataEnvioHasValue first.
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEnvio)
                Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataEnvio, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataEnvioHasValue() As Boolean
            Get
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEnvio)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEnvio)
                If Not value Then
                    SetColumnValue(Columns.DataEnvio, Nothing)
                ElseIf value And Not temp.HasValue Then
                    ' Turning HasValue on for a null date stores 1 January 1900, the same value
                    ' the getter reports for null, not the current time.
                    SetColumnValue(Columns.DataEnvio, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property
        <XmlAttribute("EmailDe")> _
        Public Property EmailDe() As String
            Get
                Return GetColumnValue(Of String)(Columns.EmailDe)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EmailDe, value)
            End Set
        End Property
        <XmlAttribute("EmailPara")> _
        Public Property EmailPara() As String
            Get
                Return GetColumnValue(Of String)(Columns.EmailPara)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EmailPara, value)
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
        <XmlAttribute("TextoEmail")> _
        Public Property TextoEmail() As String
            Get
                Return GetColumnValue(Of String)(Columns.TextoEmail)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TextoEmail, value)
            End Set
        End Property
        <XmlAttribute("NomeDestinatario")> _
        Public Property NomeDestinatario() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeDestinatario)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeDestinatario, value)
            End Set
        End Property
        <XmlAttribute("EnvioComSucesso")> _
        Public Property EnvioComSucesso() As Boolean
            Get
                ' Null reads as False. A stored False and a null both give False here.
                Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.EnvioComSucesso)
                Return If(temp Is Nothing, False, temp.Value)
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.EnvioComSucesso, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property EnvioComSucessoHasValue() As Boolean
            Get
                Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.EnvioComSucesso)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.EnvioComSucesso)
                If Not value Then
                    SetColumnValue(Columns.EnvioComSucesso, Nothing)
                ElseIf value And Not temp.HasValue Then
                    ' New Boolean is False, so switching HasValue on for a null column records the
                    ' send as unsuccessful.
                    SetColumnValue(Columns.EnvioComSucesso, New Boolean)
                End If
            End Set
        End Property
        <XmlAttribute("Fk_Utilizador")> _
        Public Property Fk_Utilizador() As Integer
            Get
                ' Null FK_Utilizador reads as 0, following the same pattern as the other integer
                ' foreign-key columns.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
                Return If(temp Is Nothing, 0, temp.Value)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Utilizador, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_UtilizadorHasValue() As Boolean
            Get
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                ' Same rule as the other HasValue setters: False stores null, True on null stores
                ' 0, and True on an existing value leaves it.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
                If Not value Then
                    SetColumnValue(Columns.Fk_Utilizador, Nothing)
                ElseIf value And Not temp.HasValue Then
                    SetColumnValue(Columns.Fk_Utilizador, New Integer)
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
                Return GetColumnValue(Of String)(Columns.EnderecoIP)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EnderecoIP, value)
            End Set
        End Property
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                ' Null CreatedOn reads as 1 January 1900, the same fallback as DataEnvio.
                Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not temp.HasValue Then
                    ' Enabling HasValue on a null CreatedOn stores 1 January 1900.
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
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' Null ModifiedOn also reads as 1 January 1900. Check ModifiedOnHasValue before
                ' treating it as a real modification time.
                Return If(temp Is Nothing, New DateTime(1900, 1, 1), temp.Value)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                Return temp.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not temp.HasValue Then
                    ' Enabling HasValue on a null ModifiedOn stores 1 January 1900.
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
        <XmlAttribute("ErroEnvio")> _
        Public Property ErroEnvio() As String
            Get
                Return GetColumnValue(Of String)(Columns.ErroEnvio)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ErroEnvio, value)
            End Set
        End Property

#End Region

#Region " ActiveRecord Support "

#Region " Inserts & Updates "

        ''' <summary>
        ''' Inserts a record, can be used with the Object Query Builder
        ''' </summary>
        Public Shared Sub Insert(ByVal varPrograma As String, ByVal varFk_Turma As Integer, ByVal varFk_Professor As Integer, ByVal varNIFProfessor As Integer, ByVal varDataEnvio As DateTime, ByVal varEmailDe As String, ByVal varEmailPara As String, ByVal varAssunto As String, ByVal varTextoEmail As String, ByVal varNomeDestinatario As String, ByVal varEnvioComSucesso As Boolean, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varErroEnvio As String)
            ' The parameterless constructor applies defaults and marks the item new, so the Save
            ' below inserts. Pk_EmailEnviado is left for the database to assign.
            Dim item As New EmailEnviado()

            item.Programa = varPrograma

            ' The integer, date and boolean parameters go through setters that always store a
            ' value. Insert therefore never writes null to those columns, and 0 or False is
            ' written instead.
            item.Fk_Turma = varFk_Turma

            item.Fk_Professor = varFk_Professor

            item.NIFProfessor = varNIFProfessor

            item.DataEnvio = varDataEnvio

            item.EmailDe = varEmailDe

            item.EmailPara = varEmailPara

            item.Assunto = varAssunto

            item.TextoEmail = varTextoEmail

            item.NomeDestinatario = varNomeDestinatario

            item.EnvioComSucesso = varEnvioComSucesso

            item.Fk_Utilizador = varFk_Utilizador

            item.TipoUtilizador = varTipoUtilizador

            item.EnderecoIP = varEnderecoIP

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.ErroEnvio = varErroEnvio

            ' The name passed to Save is the web request's user when running under ASP.NET.
            ' Otherwise it is the current thread's principal, as in a service or console host.
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Query Builder
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_EmailEnviado As Integer, ByVal varPrograma As String, ByVal varFk_Turma As Integer, ByVal varFk_Professor As Integer, ByVal varNIFProfessor As Integer, ByVal varDataEnvio As DateTime, ByVal varEmailDe As String, ByVal varEmailPara As String, ByVal varAssunto As String, ByVal varTextoEmail As String, ByVal varNomeDestinatario As String, ByVal varEnvioComSucesso As Boolean, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varErroEnvio As String)
            ' Builds a fresh object instead of loading the row first. Every column is overwritten
            ' with the supplied values, so callers must pass current values for fields they do not
            ' mean to change.
            Dim item As New EmailEnviado()

            ' The key picks which row is updated. It must be a key of an existing row.
            item.Pk_EmailEnviado = varPk_EmailEnviado

            item.Programa = varPrograma

            item.Fk_Turma = varFk_Turma

            item.Fk_Professor = varFk_Professor

            item.NIFProfessor = varNIFProfessor

            item.DataEnvio = varDataEnvio

            item.EmailDe = varEmailDe

            item.EmailPara = varEmailPara

            item.Assunto = varAssunto

            item.TextoEmail = varTextoEmail

            item.NomeDestinatario = varNomeDestinatario

            item.EnvioComSucesso = varEnvioComSucesso

            item.Fk_Utilizador = varFk_Utilizador

            item.TipoUtilizador = varTipoUtilizador

            item.EnderecoIP = varEnderecoIP

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.ErroEnvio = varErroEnvio

            ' Without this, the object created by the parameterless constructor is still marked
            ' new, and Save would insert a fresh row instead of updating the row with this key.
            item.IsNew = False

            ' Uses the same user-name choice as Insert: the HTTP context user when one exists,
            ' otherwise the thread principal.
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#End Region

#Region " Columns Struct "

        ''' <summary>
        ''' Returns the schema column by position, not by name. Index 0 is the first column added in
        ''' GetTableSchema, so these indexes must be kept in step with that method's order.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EmailEnviadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
        Public Shared ReadOnly Property ProgramaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        Public Shared ReadOnly Property NIFProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        Public Shared ReadOnly Property DataEnvioColumn() As TableSchema.TableColumn
            Get
                ' Index 5 is DataEnvio because it is the sixth column added: PK, Programa,
                ' FK_Turma, FK_Professor, NIFProfessor, then DataEnvio.
                Return Schema.Columns(5)
            End Get
        End Property
        Public Shared ReadOnly Property EmailDeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property
        Public Shared ReadOnly Property EmailParaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property
        Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property
        Public Shared ReadOnly Property TextoEmailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property
        Public Shared ReadOnly Property NomeDestinatarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property
        Public Shared ReadOnly Property EnvioComSucessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property
        Public Shared ReadOnly Property TipoUtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property
        Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property
        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property
        Public Shared ReadOnly Property ErroEnvioColumn() As TableSchema.TableColumn
            Get
                ' Index 19 is the last of the 20 columns added, ErroEnvio.
                Return Schema.Columns(19)
            End Get
        End Property
        ''' <summary>
        ''' Holds the database column names used as keys by every property getter and setter and by
        ''' LoadByParam. Each string must equal a ColumnName set in GetTableSchema.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A VB Structure must declare at least one instance member. This field meets that rule
            ''' while the useful members are all Shared.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_EmailEnviado As String = "PK_EmailEnviado"
            Public Shared Programa As String = "Programa"
            ''' <summary>
            ''' The member is spelled Fk_Turma but the value is the database spelling "FK_Turma".
            ''' The same holds for Fk_Professor, Fk_Utilizador and Pk_EmailEnviado.
            ''' </summary>
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared Fk_Professor As String = "FK_Professor"
            Public Shared NIFProfessor As String = "NIFProfessor"
            Public Shared DataEnvio As String = "DataEnvio"
            Public Shared EmailDe As String = "EmailDe"
            Public Shared EmailPara As String = "EmailPara"
            Public Shared Assunto As String = "Assunto"
            Public Shared TextoEmail As String = "TextoEmail"
            Public Shared NomeDestinatario As String = "NomeDestinatario"
            Public Shared EnvioComSucesso As String = "EnvioComSucesso"
            ''' <summary>
            ''' Keyed with the database spelling "FK_Utilizador", matching the ColumnName given in
            ''' GetTableSchema.
            ''' </summary>
            Public Shared Fk_Utilizador As String = "FK_Utilizador"
            Public Shared TipoUtilizador As String = "TipoUtilizador"
            Public Shared EnderecoIP As String = "EnderecoIP"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared ErroEnvio As String = "ErroEnvio"
        End Structure

#End Region

    End Class

#End Region

End Namespace
