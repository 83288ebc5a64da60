' Maps rows of table dbo.E_EmailApagado, reached through the SubSonicProviderIdentificacao
' provider, onto a SubSonic ActiveRecord class. Its twenty-four columns hold e-mail fields
' (addresses, subject, body, attachments, send date and a success flag) and user, type and IP
' columns for two actors. GetTableSchema builds the table description once in shared state and
' registers it with the provider. Schema, the constructors, CreateQuery and the positional column
' accessors all read that description. Typed properties go through the ActiveRecord column store
' by the names in Columns. Shared Insert and Update build a fresh instance and save it under the
' current user name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace DALIDENT
    ''' <summary>
    ''' Serializable allows binary serialization of instances. The XmlAttribute tags make
    ''' XmlSerializer write each column property as an attribute, while XmlIgnore keeps the HasValue
    ''' flags out of XML. Inheriting ActiveRecord(Of EmailApagado) supplies the column store,
    ''' loading and Save methods this class calls.
    ''' </summary>
    <Serializable()> _
    Public Class EmailApagado
        Inherits ActiveRecord(Of EmailApagado)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record. SetSQLProps runs first so the shared schema exists before the
        ''' inherited SetDefaults applies default values. MarkNew then flags the instance so a later
        ''' Save inserts rather than updates.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.MarkNew()
        End Sub


        ''' <summary>
        ''' Alternative to the parameterless constructor that never calls SetDefaults. When
        ''' useDatabaseDefaults is True, the inherited ForceDefaults is called instead; with False,
        ''' neither set of defaults is applied before MarkNew.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                Me.ForceDefaults()
            End If
            Me.MarkNew()
        End Sub

        ''' <summary>
        ''' Private wrapper around the inherited SetDefaults, shared by the parameterless and both
        ''' loading constructors; the useDatabaseDefaults constructor is the only one that bypasses
        ''' it.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key value. Unlike the first two constructors it does
        ''' not call MarkNew, so the new or loaded state is whatever LoadByKey leaves.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by an arbitrary column: pass a database column name, such as one of the strings in
        ''' the Columns structure, and the value to match. As with the key constructor, MarkNew is
        ''' not called and the state comes from LoadByParam.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Only delegates to GetTableSchema. Because of the IsSchemaInitialized guard there,
        ''' repeated calls from every constructor and from Schema build the description only while
        ''' that flag is false.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Lazy entry point to the shared table description. CreateQuery and the positional column
        ''' accessors read through here, so the schema is built on first use even if no instance has
        ''' been constructed yet.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' BaseSchema stays Nothing until GetTableSchema assigns it near its end, so this
                ' branch triggers the build on the first shared access.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' Builds the column metadata SubSonic uses to generate SQL and convert values. Columns are
        ''' appended in a fixed order, and the ...Column accessors below read them back by position
        ''' 0 to 23. Inserting, removing or reordering a column here shifts every later index, so
        ''' those accessors must change with it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' Guard inherited from the base class; once it reports the schema as initialized, the
            ' whole build below is skipped.
            If Not IsSchemaInitialized Then
                ' Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("E_EmailApagado", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                ' The collection must exist before any column is added. Each TableColumn also
                ' receives the table in its constructor, tying it to this schema.
                schema.Columns = New TableSchema.TableColumnCollection
                schema.SchemaName = "dbo"
                ' columns

                Dim colvarPk_EmailApagado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' Column names here are the database spellings, with upper-case PK and FK
                ' prefixes. They must match the strings in the Columns structure, which every
                ' property uses to look values up.
                colvarPk_EmailApagado.ColumnName = "PK_EmailApagado"
                colvarPk_EmailApagado.DataType = DbType.Int32
                colvarPk_EmailApagado.MaxLength = 0
                ' AutoIncrement marks the key as generated by the database. Insert below never
                ' assigns Pk_EmailApagado, while Update must pass it to identify the row.
                colvarPk_EmailApagado.AutoIncrement = True
                colvarPk_EmailApagado.IsNullable = False
                colvarPk_EmailApagado.IsPrimaryKey = True
                colvarPk_EmailApagado.IsForeignKey = False
                colvarPk_EmailApagado.IsReadOnly = False

                schema.Columns.Add(colvarPk_EmailApagado)

                ' Int32 and nullable like the other FK-prefixed columns; its property returns 0
                ' when the column is NULL.
                Dim colvarFk_EmailEnviado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_EmailEnviado.ColumnName = "FK_EmailEnviado"
                colvarFk_EmailEnviado.DataType = DbType.Int32
                colvarFk_EmailEnviado.MaxLength = 0
                colvarFk_EmailEnviado.AutoIncrement = False
                ' Every column except the key is declared nullable, which is why each value-typed
                ' property below is paired with a HasValue flag and a fallback value.
                colvarFk_EmailEnviado.IsNullable = True
                colvarFk_EmailEnviado.IsPrimaryKey = False
                ' IsForeignKey is False for all twenty-four columns, so this metadata declares no
                ' relationships even where a name carries an FK prefix.
                colvarFk_EmailEnviado.IsForeignKey = False
                colvarFk_EmailEnviado.IsReadOnly = False

                schema.Columns.Add(colvarFk_EmailEnviado)

                Dim colvarPrograma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPrograma.ColumnName = "Programa"
                colvarPrograma.DataType = DbType.AnsiString
                ' AnsiString maps to non-Unicode text. Programa, EnderecoIP, EnderecoIPApagou,
                ' CreatedBy and ModifiedBy are declared with 50 characters, TextoEmail with a far
                ' larger limit, and the remaining text columns with 255.
                colvarPrograma.MaxLength = 50
                colvarPrograma.AutoIncrement = False
                colvarPrograma.IsNullable = True
                colvarPrograma.IsPrimaryKey = False
                colvarPrograma.IsForeignKey = False
                colvarPrograma.IsReadOnly = False

                schema.Columns.Add(colvarPrograma)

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

                Dim colvarFk_Professor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Professor.ColumnName = "FK_Professor"
                colvarFk_Professor.DataType = DbType.Int32
                colvarFk_Professor.MaxLength = 0
                colvarFk_Professor.AutoIncrement = False
                colvarFk_Professor.IsNullable = True
                colvarFk_Professor.IsPrimaryKey = False
                colvarFk_Professor.IsForeignKey = False
                colvarFk_Professor.IsReadOnly = False

                schema.Columns.Add(colvarFk_Professor)

                ' Integer-typed despite not carrying an FK prefix; its property follows the same
                ' 0-for-NULL rule as the FK columns.
                Dim colvarNIFProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNIFProfessor.ColumnName = "NIFProfessor"
                colvarNIFProfessor.DataType = DbType.Int32
                colvarNIFProfessor.MaxLength = 0
                colvarNIFProfessor.AutoIncrement = False
                colvarNIFProfessor.IsNullable = True
                colvarNIFProfessor.IsPrimaryKey = False
                colvarNIFProfessor.IsForeignKey = False
                colvarNIFProfessor.IsReadOnly = False

                schema.Columns.Add(colvarNIFProfessor)

                Dim colvarDataEnvio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDataEnvio.ColumnName = "DataEnvio"
                ' First of the three DateTime columns; all of them read back as 1 January 1900
                ' when NULL, see DataEnvio below.
                colvarDataEnvio.DataType = DbType.DateTime
                colvarDataEnvio.MaxLength = 0
                colvarDataEnvio.AutoIncrement = False
                colvarDataEnvio.IsNullable = True
                colvarDataEnvio.IsPrimaryKey = False
                colvarDataEnvio.IsForeignKey = False
                colvarDataEnvio.IsReadOnly = False

                schema.Columns.Add(colvarDataEnvio)

                Dim colvarEmailDe As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEmailDe.ColumnName = "EmailDe"
                colvarEmailDe.DataType = DbType.AnsiString
                colvarEmailDe.MaxLength = 255
                colvarEmailDe.AutoIncrement = False
                colvarEmailDe.IsNullable = True
                colvarEmailDe.IsPrimaryKey = False
                colvarEmailDe.IsForeignKey = False
                colvarEmailDe.IsReadOnly = False

                schema.Columns.Add(colvarEmailDe)

                Dim colvarEmailPara As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEmailPara.ColumnName = "EmailPara"
                colvarEmailPara.DataType = DbType.AnsiString
                colvarEmailPara.MaxLength = 255
                colvarEmailPara.AutoIncrement = False
                colvarEmailPara.IsNullable = True
                colvarEmailPara.IsPrimaryKey = False
                colvarEmailPara.IsForeignKey = False
                colvarEmailPara.IsReadOnly = False

                schema.Columns.Add(colvarEmailPara)

                Dim colvarAssunto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarAssunto.ColumnName = "Assunto"
                colvarAssunto.DataType = DbType.AnsiString
                colvarAssunto.MaxLength = 255
                colvarAssunto.AutoIncrement = False
                colvarAssunto.IsNullable = True
                colvarAssunto.IsPrimaryKey = False
                colvarAssunto.IsForeignKey = False
                colvarAssunto.IsReadOnly = False

                schema.Columns.Add(colvarAssunto)

                Dim colvarTextoEmail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarTextoEmail.ColumnName = "TextoEmail"
                colvarTextoEmail.DataType = DbType.AnsiString
                ' 2147483647 is Integer.MaxValue, far above the 255 used by the other long text
                ' columns, so the body column carries no practical length limit in this metadata.
                colvarTextoEmail.MaxLength = 2147483647
                colvarTextoEmail.AutoIncrement = False
                colvarTextoEmail.IsNullable = True
                colvarTextoEmail.IsPrimaryKey = False
                colvarTextoEmail.IsForeignKey = False
                colvarTextoEmail.IsReadOnly = False

                schema.Columns.Add(colvarTextoEmail)

                Dim colvarNomeDestinatario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNomeDestinatario.ColumnName = "NomeDestinatario"
                colvarNomeDestinatario.DataType = DbType.AnsiString
                colvarNomeDestinatario.MaxLength = 255
                colvarNomeDestinatario.AutoIncrement = False
                colvarNomeDestinatario.IsNullable = True
                colvarNomeDestinatario.IsPrimaryKey = False
                colvarNomeDestinatario.IsForeignKey = False
                colvarNomeDestinatario.IsReadOnly = False

                schema.Columns.Add(colvarNomeDestinatario)

                Dim colvarEnvioComSucesso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEnvioComSucesso.ColumnName = "EnvioComSucesso"
                ' EnvioComSucesso is the only Boolean column; its property falls back to False
                ' when the column is NULL.
                colvarEnvioComSucesso.DataType = DbType.Boolean
                colvarEnvioComSucesso.MaxLength = 0
                colvarEnvioComSucesso.AutoIncrement = False
                colvarEnvioComSucesso.IsNullable = True
                colvarEnvioComSucesso.IsPrimaryKey = False
                colvarEnvioComSucesso.IsForeignKey = False
                colvarEnvioComSucesso.IsReadOnly = False

                schema.Columns.Add(colvarEnvioComSucesso)

                Dim colvarAnexos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarAnexos.ColumnName = "Anexos"
                colvarAnexos.DataType = DbType.AnsiString
                colvarAnexos.MaxLength = 255
                colvarAnexos.AutoIncrement = False
                colvarAnexos.IsNullable = True
                colvarAnexos.IsPrimaryKey = False
                colvarAnexos.IsForeignKey = False
                colvarAnexos.IsReadOnly = False

                schema.Columns.Add(colvarAnexos)

                ' Same Int32 nullable shape as FK_Turma and FK_Professor; its property reads NULL
                ' as 0.
                Dim colvarFk_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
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
                colvarEnderecoIP.MaxLength = 50
                colvarEnderecoIP.AutoIncrement = False
                colvarEnderecoIP.IsNullable = True
                colvarEnderecoIP.IsPrimaryKey = False
                colvarEnderecoIP.IsForeignKey = False
                colvarEnderecoIP.IsReadOnly = False

                schema.Columns.Add(colvarEnderecoIP)

                ' The three ...Apagou columns mirror FK_Utilizador, TipoUtilizador and EnderecoIP
                ' with the same types and lengths: Int32, 255 and 50.
                Dim colvarFk_UtilizadorApagou As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_UtilizadorApagou.ColumnName = "FK_UtilizadorApagou"
                colvarFk_UtilizadorApagou.DataType = DbType.Int32
                colvarFk_UtilizadorApagou.MaxLength = 0
                colvarFk_UtilizadorApagou.AutoIncrement = False
                colvarFk_UtilizadorApagou.IsNullable = True
                colvarFk_UtilizadorApagou.IsPrimaryKey = False
                colvarFk_UtilizadorApagou.IsForeignKey = False
                colvarFk_UtilizadorApagou.IsReadOnly = False

                schema.Columns.Add(colvarFk_UtilizadorApagou)

                Dim colvarTipoUtilizadorApagou As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarTipoUtilizadorApagou.ColumnName = "TipoUtilizadorApagou"
                colvarTipoUtilizadorApagou.DataType = DbType.AnsiString
                colvarTipoUtilizadorApagou.MaxLength = 255
                colvarTipoUtilizadorApagou.AutoIncrement = False
                colvarTipoUtilizadorApagou.IsNullable = True
                colvarTipoUtilizadorApagou.IsPrimaryKey = False
                colvarTipoUtilizadorApagou.IsForeignKey = False
                colvarTipoUtilizadorApagou.IsReadOnly = False

                schema.Columns.Add(colvarTipoUtilizadorApagou)

                Dim colvarEnderecoIPApagou As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEnderecoIPApagou.ColumnName = "EnderecoIPApagou"
                colvarEnderecoIPApagou.DataType = DbType.AnsiString
                colvarEnderecoIPApagou.MaxLength = 50
                colvarEnderecoIPApagou.AutoIncrement = False
                colvarEnderecoIPApagou.IsNullable = True
                colvarEnderecoIPApagou.IsPrimaryKey = False
                colvarEnderecoIPApagou.IsForeignKey = False
                colvarEnderecoIPApagou.IsReadOnly = False

                schema.Columns.Add(colvarEnderecoIPApagou)

                ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary nullable columns
                ' here. Insert and Update assign all four from their arguments before Save, which
                ' also receives the current user name.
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

                ' Assigning BaseSchema publishes the finished description to every instance and to
                ' the Schema property. Registering it with the provider afterwards lets
                ' provider-level lookups find it under the name E_EmailApagado.
                BaseSchema = schema
                ' add this schema to the provider
                '(makes it available in the properties of the datacontext)
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("E_EmailApagado", schema)
            End If
        End Sub

#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a SubSonic Query bound to this table. Going through Schema builds the
        ''' description first, so this works before any instance exists.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"

        ''' <summary>
        ''' Identity key read as a plain Integer, matching its non-nullable declaration. Update sets
        ''' it so Save targets the existing row.
        ''' </summary>
        <XmlAttribute("Pk_EmailApagado")> _
        Public Property Pk_EmailApagado() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_EmailApagado)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_EmailApagado, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable integer column exposed as a plain Integer: the getter reads it as Integer? and
        ''' turns NULL into 0. A 0 can therefore mean either a stored 0 or no value. The setter
        ''' always stores a concrete number, never NULL.
        ''' </summary>
        <XmlAttribute("Fk_EmailEnviado")> _
        Public Property Fk_EmailEnviado() As Integer
            Get
                ' Example: a row with FK_EmailEnviado NULL gives Fk_EmailEnviado = 0 and
                ' Fk_EmailEnviadoHasValue = False, while a row storing 0 gives 0 and True.
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_EmailEnviado)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_EmailEnviado, value)
            End Set
        End Property

        ''' <summary>
        ''' Companion flag kept out of XML. Reading it reports whether the column currently holds a
        ''' non-NULL value. Setting it False writes NULL. Setting it True writes 0 only when the
        ''' column is NULL, otherwise it leaves the existing value alone.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EmailEnviadoHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_EmailEnviado)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_EmailEnviado)
                ' Example: with 42 stored, setting True leaves 42. Setting False stores NULL,
                ' after which Fk_EmailEnviado reads 0.
                If False = value Then
                    SetColumnValue(Columns.Fk_EmailEnviado, Nothing)
                Else
                    ' value is always True in this branch, so the test reduces to whether the
                    ' column is currently NULL.
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.Fk_EmailEnviado, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns get no HasValue companion. The getter returns whatever the column store
        ''' holds, and the setter passes the string, including Nothing, straight to SetColumnValue.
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

        ''' <summary>
        ''' Same Integer?-to-Integer pattern as Fk_EmailEnviado: NULL reads as 0, and
        ''' Fk_TurmaHasValue tells a stored 0 apart from no value.
        ''' </summary>
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property

        ''' <summary>
        ''' Same set and clear rules as Fk_EmailEnviadoHasValue, applied to FK_Turma: False stores
        ''' NULL, and True stores 0 only if the column is NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If False = value Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL in FK_Professor reads as 0; the setter always writes the given number.
        ''' </summary>
        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property

        ''' <summary>
        ''' False stores NULL in FK_Professor; True fills a NULL column with 0 and leaves a stored
        ''' number unchanged.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If False = value Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.Fk_Professor, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same 0-for-NULL read as the FK properties, applied to the integer NIFProfessor column.
        ''' </summary>
        <XmlAttribute("NIFProfessor")> _
        Public Property NIFProfessor() As Integer
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.NIFProfessor)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.NIFProfessor, value)
            End Set
        End Property

        ''' <summary>
        ''' Clearing stores NULL in NIFProfessor; setting True on a NULL column stores 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property NIFProfessorHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.NIFProfessor)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.NIFProfessor)
                If False = value Then
                    SetColumnValue(Columns.NIFProfessor, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.NIFProfessor, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Nullable DateTime exposed as DateTime. NULL reads as 1 January 1900 rather than
        ''' DateTime.MinValue, so code that tests for a missing date must compare with that date or
        ''' use DataEnvioHasValue.
        ''' </summary>
        <XmlAttribute("DataEnvio")> _
        Public Property DataEnvio() As DateTime
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.DataEnvio)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataEnvio, value)
            End Set
        End Property

        ''' <summary>
        ''' Reports whether DataEnvio is non-NULL. Clearing stores NULL, and setting True fills a
        ''' NULL column with the same 1900 fallback date.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DataEnvioHasValue() As Boolean
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.DataEnvio)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.DataEnvio)
                If False = value Then
                    SetColumnValue(Columns.DataEnvio, Nothing)
                Else
                    ' Traced: with DataEnvio NULL, the getter already returns 1 January 1900.
                    ' After this line it still returns that date, but DataEnvioHasValue becomes
                    ' True because the value is now stored.
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.DataEnvio, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to EmailDe; no length check against the declared 255 happens in this
        ''' setter.
        ''' </summary>
        <XmlAttribute("EmailDe")> _
        Public Property EmailDe() As String
            Get
                Return GetColumnValue(Of String)(Columns.EmailDe)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EmailDe, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to EmailPara, declared with 255 characters in the schema.
        ''' </summary>
        <XmlAttribute("EmailPara")> _
        Public Property EmailPara() As String
            Get
                Return GetColumnValue(Of String)(Columns.EmailPara)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EmailPara, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to Assunto, declared with 255 characters in the schema.
        ''' </summary>
        <XmlAttribute("Assunto")> _
        Public Property Assunto() As String
            Get
                Return GetColumnValue(Of String)(Columns.Assunto)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Assunto, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to the TextoEmail column, whose declared length is Integer.MaxValue.
        ''' </summary>
        <XmlAttribute("TextoEmail")> _
        Public Property TextoEmail() As String
            Get
                Return GetColumnValue(Of String)(Columns.TextoEmail)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TextoEmail, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to NomeDestinatario, declared with 255 characters.
        ''' </summary>
        <XmlAttribute("NomeDestinatario")> _
        Public Property NomeDestinatario() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeDestinatario)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeDestinatario, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable bit exposed as Boolean. NULL reads as False, so an unrecorded outcome and a
        ''' stored False look the same unless EnvioComSucessoHasValue is checked.
        ''' </summary>
        <XmlAttribute("EnvioComSucesso")> _
        Public Property EnvioComSucesso() As Boolean
            Get
                Dim valueInDb As Boolean?
                valueInDb = GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.EnvioComSucesso, value)
            End Set
        End Property

        ''' <summary>
        ''' Reports whether the bit column is non-NULL. False stores NULL, and True fills a NULL
        ''' column with False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnvioComSucessoHasValue() As Boolean
            Get
                Dim valueInDb As Boolean?
                valueInDb = GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Boolean?
                valueInDb = GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso)
                If False = value Then
                    SetColumnValue(Columns.EnvioComSucesso, Nothing)
                Else
                    ' Turning the flag on for a NULL column stores False, matching what
                    ' EnvioComSucesso already reports, so only HasValue changes.
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.EnvioComSucesso, False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to Anexos, a single text column declared with 255 characters.
        ''' </summary>
        <XmlAttribute("Anexos")> _
        Public Property Anexos() As String
            Get
                Return GetColumnValue(Of String)(Columns.Anexos)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Anexos, value)
            End Set
        End Property

        ''' <summary>
        ''' NULL in FK_Utilizador reads as 0; the setter always stores the given number.
        ''' </summary>
        <XmlAttribute("Fk_Utilizador")> _
        Public Property Fk_Utilizador() As Integer
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Utilizador, value)
            End Set
        End Property

        ''' <summary>
        ''' Clearing stores NULL in FK_Utilizador; setting True on a NULL column stores 0 and leaves
        ''' any stored number unchanged.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_UtilizadorHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
                If False = value Then
                    SetColumnValue(Columns.Fk_Utilizador, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.Fk_Utilizador, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to TipoUtilizador, declared with 255 characters.
        ''' </summary>
        <XmlAttribute("TipoUtilizador")> _
        Public Property TipoUtilizador() As String
            Get
                Return GetColumnValue(Of String)(Columns.TipoUtilizador)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TipoUtilizador, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to EnderecoIP, declared with 50 characters.
        ''' </summary>
        <XmlAttribute("EnderecoIP")> _
        Public Property EnderecoIP() As String
            Get
                Return GetColumnValue(Of String)(Columns.EnderecoIP)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EnderecoIP, value)
            End Set
        End Property

        ''' <summary>
        ''' Same 0-for-NULL read as Fk_Utilizador, applied to FK_UtilizadorApagou.
        ''' </summary>
        <XmlAttribute("Fk_UtilizadorApagou")> _
        Public Property Fk_UtilizadorApagou() As Integer
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_UtilizadorApagou)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_UtilizadorApagou, value)
            End Set
        End Property

        ''' <summary>
        ''' Clearing stores NULL in FK_UtilizadorApagou; setting True on a NULL column stores 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_UtilizadorApagouHasValue() As Boolean
            Get
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_UtilizadorApagou)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer?
                valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_UtilizadorApagou)
                If False = value Then
                    SetColumnValue(Columns.Fk_UtilizadorApagou, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.Fk_UtilizadorApagou, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to TipoUtilizadorApagou, declared with 255 characters like TipoUtilizador.
        ''' </summary>
        <XmlAttribute("TipoUtilizadorApagou")> _
        Public Property TipoUtilizadorApagou() As String
            Get
                Return GetColumnValue(Of String)(Columns.TipoUtilizadorApagou)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TipoUtilizadorApagou, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to EnderecoIPApagou, declared with 50 characters like EnderecoIP.
        ''' </summary>
        <XmlAttribute("EnderecoIPApagou")> _
        Public Property EnderecoIPApagou() As String
            Get
                Return GetColumnValue(Of String)(Columns.EnderecoIPApagou)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EnderecoIPApagou, value)
            End Set
        End Property

        ''' <summary>
        ''' Same 1 January 1900 fallback as DataEnvio when CreatedOn is NULL.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Reports whether CreatedOn is non-NULL. Clearing stores NULL, and setting True on a NULL
        ''' column stores the 1900 fallback date.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If False = value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    ' Stores the same date the getter already reports for NULL, so CreatedOn reads
                    ' unchanged while CreatedOnHasValue turns True.
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to CreatedBy, declared with 50 characters.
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

        ''' <summary>
        ''' Same 1 January 1900 fallback as DataEnvio when ModifiedOn is NULL.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not valueInDb Is Nothing Then
                    Return valueInDb.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Clearing stores NULL in ModifiedOn; setting True on a NULL column stores 1 January 1900.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                Return valueInDb.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime?
                valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If False = value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to ModifiedBy, declared with 50 characters.
        ''' </summary>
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

        ''' <summary>
        ''' Shared insert: builds a new record through the parameterless constructor, so defaults
        ''' are applied and it is marked new. It copies every non-key argument through the typed
        ''' setters, then saves. Because the parameters are non-nullable, each nullable value column
        ''' receives a concrete value; passing 0, False or 1 January 1900 stores that value, not
        ''' NULL. The generated key is not returned to the caller.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_EmailEnviado As Integer, ByVal varPrograma As String, ByVal varFk_Turma As Integer, ByVal varFk_Professor As Integer, ByVal varNIFProfessor As Integer, ByVal varDataEnvio As DateTime, ByVal varEmailDe As String, ByVal varEmailPara As String, ByVal varAssunto As String, ByVal varTextoEmail As String, ByVal varNomeDestinatario As String, ByVal varEnvioComSucesso As Boolean, ByVal varAnexos As String, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varFk_UtilizadorApagou As Integer, ByVal varTipoUtilizadorApagou As String, ByVal varEnderecoIPApagou As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New EmailApagado()

            ' Each setter calls SetColumnValue, so these assignments fill the column store that
            ' Save reads.
            item.Fk_EmailEnviado = varFk_EmailEnviado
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
            item.Anexos = varAnexos
            item.Fk_Utilizador = varFk_Utilizador
            item.TipoUtilizador = varTipoUtilizador
            item.EnderecoIP = varEnderecoIP
            item.Fk_UtilizadorApagou = varFk_UtilizadorApagou
            item.TipoUtilizadorApagou = varTipoUtilizadorApagou
            item.EnderecoIPApagou = varEnderecoIPApagou
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The user name given to Save comes from the web request when an HttpContext exists,
            ' otherwise from the thread principal, so the same method runs in web and non-web
            ' hosts.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Shared update: builds an instance without loading the row, assigns the key and every
        ''' other column from the arguments, then clears IsNew. Save therefore writes to the row
        ''' with that key instead of inserting. Every column is replaced by the given value. This
        ''' method cannot leave a column unchanged or set a value column to NULL.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_EmailApagado As Integer, ByVal varFk_EmailEnviado As Integer, ByVal varPrograma As String, ByVal varFk_Turma As Integer, ByVal varFk_Professor As Integer, ByVal varNIFProfessor As Integer, ByVal varDataEnvio As DateTime, ByVal varEmailDe As String, ByVal varEmailPara As String, ByVal varAssunto As String, ByVal varTextoEmail As String, ByVal varNomeDestinatario As String, ByVal varEnvioComSucesso As Boolean, ByVal varAnexos As String, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varFk_UtilizadorApagou As Integer, ByVal varTipoUtilizadorApagou As String, ByVal varEnderecoIPApagou As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New EmailApagado()

            ' The key is what Save uses to identify the row to change.
            item.Pk_EmailApagado = varPk_EmailApagado
            item.Fk_EmailEnviado = varFk_EmailEnviado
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
            item.Anexos = varAnexos
            item.Fk_Utilizador = varFk_Utilizador
            item.TipoUtilizador = varTipoUtilizador
            item.EnderecoIP = varEnderecoIP
            item.Fk_UtilizadorApagou = varFk_UtilizadorApagou
            item.TipoUtilizadorApagou = varTipoUtilizadorApagou
            item.EnderecoIPApagou = varEnderecoIPApagou
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Must happen before Save: the parameterless constructor called MarkNew, and with
            ' IsNew still True Save would take the insert path.
            item.IsNew = False
            ' Same user-name choice as Insert: web request identity when available, otherwise the
            ' thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region "Columns Struct"
        ''' <summary>
        ''' Positional accessors: each returns the column at a fixed index of Schema.Columns,
        ''' matching the order GetTableSchema adds them, so index 0 is PK_EmailApagado. Reading
        ''' through Schema builds the description on first use.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EmailApagadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 is FK_EmailEnviado, the second column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Fk_EmailEnviadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ProgramaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property NIFProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property DataEnvioColumn() As TableSchema.TableColumn
            Get
                ' Index 6 because PK_EmailApagado, FK_EmailEnviado, Programa, FK_Turma,
                ' FK_Professor and NIFProfessor occupy indexes 0 through 5.
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property EmailDeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property EmailParaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property TextoEmailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property NomeDestinatarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        ''' <summary>
        ''' Index 12 is EnvioComSucesso, added right after NomeDestinatario at 11.
        ''' </summary>
        Public Shared ReadOnly Property EnvioComSucessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property AnexosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property TipoUtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_UtilizadorApagouColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property TipoUtilizadorApagouColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

        Public Shared ReadOnly Property EnderecoIPApagouColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(20)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property

        ''' <summary>
        ''' Last index, 23, of the 24 columns. Any accessor added after this one needs a matching
        ''' column appended at the end of GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(23)
            End Get
        End Property

#End Region
#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names as shared strings, used by every property getter and
        ''' setter. They also work with the column-name constructor. The values must match the
        ''' ColumnName strings in GetTableSchema exactly, including the upper-case PK and FK
        ''' prefixes that the member names do not use.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            ''' <summary>
            ''' Member names use mixed case, for example Pk_EmailApagado, while the values keep the
            ''' database spelling PK_EmailApagado.
            ''' </summary>
            Public Shared Pk_EmailApagado As String = "PK_EmailApagado"
            Public Shared Fk_EmailEnviado As String = "FK_EmailEnviado"
            Public Shared Programa As String = "Programa"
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
            Public Shared Anexos As String = "Anexos"
            Public Shared Fk_Utilizador As String = "FK_Utilizador"
            Public Shared TipoUtilizador As String = "TipoUtilizador"
            Public Shared EnderecoIP As String = "EnderecoIP"
            Public Shared Fk_UtilizadorApagou As String = "FK_UtilizadorApagou"
            Public Shared TipoUtilizadorApagou As String = "TipoUtilizadorApagou"
            Public Shared EnderecoIPApagou As String = "EnderecoIPApagou"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
#End Region
    End Class
End Namespace
