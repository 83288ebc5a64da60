' Maps the P_NotificacaoApagadaProfessorLog table, reached through the provider named
' "SubSonicProviderIdentificacao", to a SubSonic ActiveRecord, so each instance holds one row
' whose columns are read and written through typed properties. GetTableSchema builds the table
' description once and keeps it in the shared BaseSchema. The constructors, the Schema property
' and CreateQuery all reach that description before they touch any data. Properties pass the name
' strings held in the Columns structure to GetColumnValue and SetColumnValue, while the typed
' column accessors pick columns by their position in the schema. The shared Insert and Update
' helpers fill a fresh instance from their arguments and save it under the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.DataService
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Web
Imports System.Xml.Serialization

Namespace DALIDENT
''' <summary>
''' This is an ActiveRecord class which wraps the P_NotificacaoApagadaProfessorLog table.
''' </summary>
<Serializable()> _
Public Class NotificacaoApagadaProfessorLog
    Inherits ActiveRecord(Of NotificacaoApagadaProfessorLog)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds an empty record for a row not yet in the database. The schema is ensured first
    ''' because the defaults and the new-record flag both act on the column set. MarkNew makes the
    ''' next Save treat the record as a row still to be inserted.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one skips SetDefaults. When useDatabaseDefaults
    ''' is True it calls ForceDefaults instead; when False the columns get neither kind of default.
    ''' The record is still marked new, so saving it inserts a row.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    ''' <summary>
    ''' The constructors apply the base class defaults through this method; the Boolean constructor
    ''' does not call it.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key. Defaults are set first and then overwritten by
    ''' whatever the load supplies. Unlike the first two constructors it does not call MarkNew, so
    ''' the record's new or existing state is left to LoadByKey.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column. columnName must match a ColumnName set in GetTableSchema, so
    ''' take it from the Columns structure; for example, pass "IP" rather than the property name
    ''' "Ip".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

    ''' <summary>
    ''' Every constructor calls this first so that the shared schema exists before any column value
    ''' is read or written. Repeated calls do no rebuilding, because GetTableSchema does nothing
    ''' once IsSchemaInitialized is True.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' A lazy accessor used by CreateQuery and by the typed column properties. If BaseSchema is
    ''' still Nothing it is built before being returned, so callers need no instance first.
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
    ''' Builds the column list in a fixed order and publishes it twice: in BaseSchema for this
    ''' class, and in the provider's schema collection under the table name. The Add order defines
    ''' the indexes that the Typed Columns region relies on.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("P_NotificacaoApagadaProfessorLog", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' The provider name used here to create the table must stay the same string as the one
            ' used for registration at the end of this method.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkNotificacaoApagadaProfessorLog As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' Position 0 is the identity primary key. Because AutoIncrement lets the database
            ' assign it, Insert never sets it and Update must.
            colvarPkNotificacaoApagadaProfessorLog.ColumnName = "PK_NotificacaoApagadaProfessorLog"
            colvarPkNotificacaoApagadaProfessorLog.DataType = DbType.Int32
            colvarPkNotificacaoApagadaProfessorLog.MaxLength = 0
            colvarPkNotificacaoApagadaProfessorLog.AutoIncrement = True
            colvarPkNotificacaoApagadaProfessorLog.IsNullable = False
            colvarPkNotificacaoApagadaProfessorLog.IsPrimaryKey = True
            colvarPkNotificacaoApagadaProfessorLog.IsForeignKey = False
            colvarPkNotificacaoApagadaProfessorLog.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkNotificacaoApagadaProfessorLog)

            ' Position 1. String columns declare their width in MaxLength; Utilizador allows 250
            ' characters.
            Dim colvarUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarUtilizador.ColumnName = "Utilizador"
            colvarUtilizador.DataType = DbType.AnsiString
            colvarUtilizador.MaxLength = 250
            colvarUtilizador.AutoIncrement = False
            colvarUtilizador.IsNullable = True
            colvarUtilizador.IsPrimaryKey = False
            colvarUtilizador.IsForeignKey = False
            colvarUtilizador.IsReadOnly = False
            schemaTable.Columns.Add(colvarUtilizador)

            ' Position 2. The stored name is "IP", but the property and the Columns field are
            ' spelled Ip, so name lookups must use the Columns value.
            Dim colvarIp As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarIp.ColumnName = "IP"
            colvarIp.DataType = DbType.AnsiString
            colvarIp.MaxLength = 100
            colvarIp.AutoIncrement = False
            colvarIp.IsNullable = True
            colvarIp.IsPrimaryKey = False
            colvarIp.IsForeignKey = False
            colvarIp.IsReadOnly = False
            schemaTable.Columns.Add(colvarIp)

            ' Positions 3 to 5 are nullable integers. Their properties expose them as Integer,
            ' reading NULL as 0, and each has a HasValue companion.
            Dim colvarFkNotificacaoProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkNotificacaoProfessor.ColumnName = "FK_NotificacaoProfessor"
            colvarFkNotificacaoProfessor.DataType = DbType.Int32
            colvarFkNotificacaoProfessor.MaxLength = 0
            colvarFkNotificacaoProfessor.AutoIncrement = False
            colvarFkNotificacaoProfessor.IsNullable = True
            colvarFkNotificacaoProfessor.IsPrimaryKey = False
            colvarFkNotificacaoProfessor.IsForeignKey = False
            colvarFkNotificacaoProfessor.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkNotificacaoProfessor)

            Dim colvarFkProfessorAlunos As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorAlunos.ColumnName = "FK_ProfessorAlunos"
            colvarFkProfessorAlunos.DataType = DbType.Int32
            colvarFkProfessorAlunos.MaxLength = 0
            colvarFkProfessorAlunos.AutoIncrement = False
            colvarFkProfessorAlunos.IsNullable = True
            colvarFkProfessorAlunos.IsPrimaryKey = False
            colvarFkProfessorAlunos.IsForeignKey = False
            colvarFkProfessorAlunos.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessorAlunos)

            Dim colvarFkProfessorProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorProfissional.ColumnName = "FK_ProfessorProfissional"
            colvarFkProfessorProfissional.DataType = DbType.Int32
            colvarFkProfessorProfissional.MaxLength = 0
            colvarFkProfessorProfissional.AutoIncrement = False
            colvarFkProfessorProfissional.IsNullable = True
            colvarFkProfessorProfissional.IsPrimaryKey = False
            colvarFkProfessorProfissional.IsForeignKey = False
            colvarFkProfessorProfissional.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessorProfissional)

            ' Position 6, a text column capped at 100 characters.
            Dim colvarNIFProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarNIFProfessor.ColumnName = "NIFProfessor"
            colvarNIFProfessor.DataType = DbType.AnsiString
            colvarNIFProfessor.MaxLength = 100
            colvarNIFProfessor.AutoIncrement = False
            colvarNIFProfessor.IsNullable = True
            colvarNIFProfessor.IsPrimaryKey = False
            colvarNIFProfessor.IsForeignKey = False
            colvarNIFProfessor.IsReadOnly = False
            schemaTable.Columns.Add(colvarNIFProfessor)

            ' Position 7, a nullable DateTime. MaxLength is 0 for every non-string column in this
            ' table.
            Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarData.ColumnName = "Data"
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schemaTable.Columns.Add(colvarData)

            ' Positions 8 and 9 are the widest text columns, each declared as an 8000-character
            ' AnsiString.
            Dim colvarAssunto As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarAssunto.ColumnName = "Assunto"
            colvarAssunto.DataType = DbType.AnsiString
            colvarAssunto.MaxLength = 8000
            colvarAssunto.AutoIncrement = False
            colvarAssunto.IsNullable = True
            colvarAssunto.IsPrimaryKey = False
            colvarAssunto.IsForeignKey = False
            colvarAssunto.IsReadOnly = False
            schemaTable.Columns.Add(colvarAssunto)

            Dim colvarNotificacao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarNotificacao.ColumnName = "Notificacao"
            colvarNotificacao.DataType = DbType.AnsiString
            colvarNotificacao.MaxLength = 8000
            colvarNotificacao.AutoIncrement = False
            colvarNotificacao.IsNullable = True
            colvarNotificacao.IsPrimaryKey = False
            colvarNotificacao.IsForeignKey = False
            colvarNotificacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarNotificacao)

            ' Positions 10 and 11 follow the same nullable-integer handling as positions 4 and 5.
            Dim colvarFkProfessorDestinatarioAlunos As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorDestinatarioAlunos.ColumnName = "FK_ProfessorDestinatarioAlunos"
            colvarFkProfessorDestinatarioAlunos.DataType = DbType.Int32
            colvarFkProfessorDestinatarioAlunos.MaxLength = 0
            colvarFkProfessorDestinatarioAlunos.AutoIncrement = False
            colvarFkProfessorDestinatarioAlunos.IsNullable = True
            colvarFkProfessorDestinatarioAlunos.IsPrimaryKey = False
            colvarFkProfessorDestinatarioAlunos.IsForeignKey = False
            colvarFkProfessorDestinatarioAlunos.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessorDestinatarioAlunos)

            Dim colvarFkProfessorDestinatarioProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorDestinatarioProfissional.ColumnName = "FK_ProfessorDestinatarioProfissional"
            colvarFkProfessorDestinatarioProfissional.DataType = DbType.Int32
            colvarFkProfessorDestinatarioProfissional.MaxLength = 0
            colvarFkProfessorDestinatarioProfissional.AutoIncrement = False
            colvarFkProfessorDestinatarioProfissional.IsNullable = True
            colvarFkProfessorDestinatarioProfissional.IsPrimaryKey = False
            colvarFkProfessorDestinatarioProfissional.IsForeignKey = False
            colvarFkProfessorDestinatarioProfissional.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessorDestinatarioProfissional)

            ' Position 12, a text column capped at 100 characters like position 6.
            Dim colvarNIFProfessorDestinatario As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarNIFProfessorDestinatario.ColumnName = "NIFProfessorDestinatario"
            colvarNIFProfessorDestinatario.DataType = DbType.AnsiString
            colvarNIFProfessorDestinatario.MaxLength = 100
            colvarNIFProfessorDestinatario.AutoIncrement = False
            colvarNIFProfessorDestinatario.IsNullable = True
            colvarNIFProfessorDestinatario.IsPrimaryKey = False
            colvarNIFProfessorDestinatario.IsForeignKey = False
            colvarNIFProfessorDestinatario.IsReadOnly = False
            schemaTable.Columns.Add(colvarNIFProfessorDestinatario)

            ' Position 13. Hora is stored as text of up to 50 characters, separate from the
            ' DateTime column Data, and this class does no conversion between them.
            Dim colvarHora As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarHora.ColumnName = "Hora"
            colvarHora.DataType = DbType.AnsiString
            colvarHora.MaxLength = 50
            colvarHora.AutoIncrement = False
            colvarHora.IsNullable = True
            colvarHora.IsPrimaryKey = False
            colvarHora.IsForeignKey = False
            colvarHora.IsReadOnly = False
            schemaTable.Columns.Add(colvarHora)

            ' Positions 14 and 15 are the last columns. A column added after them would get
            ' position 16 and would need its own typed accessor.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            ' Assigned before registration with the provider; both hold the same table object.
            BaseSchema = schemaTable
            ' add this schema to the provider's collection
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("P_NotificacaoApagadaProfessorLog", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Goes through Schema, so a query can be built before any instance of the record exists.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' The key property. Update sets it so that the saved record targets an existing row.
    ''' </summary>
    <XmlAttribute("Pk_NotificacaoApagadaProfessorLog")> _
    Public Property Pk_NotificacaoApagadaProfessorLog() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_NotificacaoApagadaProfessorLog)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_NotificacaoApagadaProfessorLog, value)
        End Set
    End Property


    ''' <summary>
    ''' String properties pass values straight through. Nothing stays Nothing, and the length limits
    ''' are only declared in the schema, not checked here.
    ''' </summary>
    <XmlAttribute("Utilizador")> _
    Public Property Utilizador() As String
        Get
            Return GetColumnValue(Of String)(Columns.Utilizador)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Utilizador, value)
        End Set
    End Property


    ''' <summary>
    ''' Uses Columns.Ip, whose value is "IP", so the lookup matches the schema column name.
    ''' </summary>
    <XmlAttribute("Ip")> _
    Public Property Ip() As String
        Get
            Return GetColumnValue(Of String)(Columns.Ip)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Ip, value)
        End Set
    End Property


    ''' <summary>
    ''' A nullable column exposed as a plain Integer. A NULL reads back as 0, so a stored 0 cannot
    ''' be told apart from a missing value without the HasValue property below. The setter always
    ''' stores a number, never NULL.
    ''' </summary>
    <XmlAttribute("Fk_NotificacaoProfessor")> _
    Public Property Fk_NotificacaoProfessor() As Integer
        Get
            ' Reading as Integer? lets the NULL case reach the Nothing check instead of being
            ' forced into an Integer.
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_NotificacaoProfessor)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_NotificacaoProfessor, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for the column above; it is not written to XML. Getting it reports whether
    ''' the column is non-NULL. Setting False writes NULL. Setting True writes 0 only if the column
    ''' is currently NULL, so an existing 7 stays 7.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_NotificacaoProfessorHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Integer?)(Columns.Fk_NotificacaoProfessor))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_NotificacaoProfessor)
            If value = False Then
                SetColumnValue(Columns.Fk_NotificacaoProfessor, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Fk_NotificacaoProfessor, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as Fk_NotificacaoProfessor: NULL reads as 0, and the setter never writes NULL.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorAlunos")> _
    Public Property Fk_ProfessorAlunos() As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorAlunos)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorAlunos, value)
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Fk_NotificacaoProfessorHasValue: False clears the column to NULL, and True
    ''' fills in 0 only when the column is empty.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_ProfessorAlunosHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Integer?)(Columns.Fk_ProfessorAlunos))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorAlunos)
            If value = False Then
                SetColumnValue(Columns.Fk_ProfessorAlunos, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorAlunos, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same nullable-integer pattern: NULL reads as 0.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorProfissional")> _
    Public Property Fk_ProfessorProfissional() As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorProfissional)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorProfissional, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes NULL; True writes 0 only over a NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_ProfessorProfissionalHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Integer?)(Columns.Fk_ProfessorProfissional))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorProfissional)
            If value = False Then
                SetColumnValue(Columns.Fk_ProfessorProfissional, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorProfissional, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Plain string pass-through; the schema caps it at 100 characters.
    ''' </summary>
    <XmlAttribute("NIFProfessor")> _
    Public Property NIFProfessor() As String
        Get
            Return GetColumnValue(Of String)(Columns.NIFProfessor)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NIFProfessor, value)
        End Set
    End Property


    ''' <summary>
    ''' A NULL reads back as the fixed fallback Date built in this getter, so a stored value equal
    ''' to that fallback looks the same as NULL. Use DataHasValue to detect NULL.
    ''' </summary>
    <XmlAttribute("Data")> _
    Public Property Data() As Date
        Get
            Dim temp As Date? = GetColumnValue(Of Date?)(Columns.Data)
            If temp Is Nothing Then
                Return New Date(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.Data, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes NULL. True on a NULL column stores the same fallback Date that the Data getter
    ''' returns. So after setting True, Data still returns the same value and only DataHasValue
    ''' changes, from False to True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [DataHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Date?)(Columns.Data))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Date? = GetColumnValue(Of Date?)(Columns.Data)
            If value = False Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Data, New Date(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' The schema allows up to 8000 characters; this property does not truncate.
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
    ''' The schema allows up to 8000 characters; this property does not truncate.
    ''' </summary>
    <XmlAttribute("Notificacao")> _
    Public Property Notificacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Notificacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Notificacao, value)
        End Set
    End Property


    ''' <summary>
    ''' Same nullable-integer pattern: NULL reads as 0.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorDestinatarioAlunos")> _
    Public Property Fk_ProfessorDestinatarioAlunos() As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioAlunos)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDestinatarioAlunos, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes NULL; True writes 0 only over a NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_ProfessorDestinatarioAlunosHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioAlunos))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioAlunos)
            If value = False Then
                SetColumnValue(Columns.Fk_ProfessorDestinatarioAlunos, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorDestinatarioAlunos, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same nullable-integer pattern: NULL reads as 0.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorDestinatarioProfissional")> _
    Public Property Fk_ProfessorDestinatarioProfissional() As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioProfissional)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDestinatarioProfissional, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes NULL; True writes 0 only over a NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_ProfessorDestinatarioProfissionalHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioProfissional))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDestinatarioProfissional)
            If value = False Then
                SetColumnValue(Columns.Fk_ProfessorDestinatarioProfissional, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorDestinatarioProfissional, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Plain string pass-through; the schema caps it at 100 characters.
    ''' </summary>
    <XmlAttribute("NIFProfessorDestinatario")> _
    Public Property NIFProfessorDestinatario() As String
        Get
            Return GetColumnValue(Of String)(Columns.NIFProfessorDestinatario)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NIFProfessorDestinatario, value)
        End Set
    End Property


    ''' <summary>
    ''' Kept as free text, so any time format the caller supplies is stored unchanged, up to 50
    ''' characters.
    ''' </summary>
    <XmlAttribute("Hora")> _
    Public Property Hora() As String
        Get
            Return GetColumnValue(Of String)(Columns.Hora)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Hora, value)
        End Set
    End Property


    ''' <summary>
    ''' As with Data, a NULL reads back as the fixed fallback Date; CreatedOnHasValue tells the two
    ''' cases apart.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            Dim temp As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If temp Is Nothing Then
                Return New Date(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes NULL. True on a NULL column stores the fallback Date, so the CreatedOn getter's
    ''' result does not change.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [CreatedOnHasValue]() As Boolean
        Get
            Return Not IsNothing(GetColumnValue(Of Date?)(Columns.CreatedOn))
        End Get
        Set(ByVal value As Boolean)
            Dim fieldValue As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value = True AndAlso Not fieldValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Plain string pass-through; the schema caps it at 50 characters.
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

#End Region


#Region "Typed Columns"

    ''' <summary>
    ''' Each typed accessor indexes Schema.Columns by position, so it is correct only while the Add
    ''' calls in GetTableSchema keep their order. Index 0 is the primary key because it is added
    ''' first.
    ''' </summary>
    Public Shared ReadOnly Property Pk_NotificacaoApagadaProfessorLogColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property UtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    ''' <summary>
    ''' Index 2 is "IP" because it is the third column added.
    ''' </summary>
    Public Shared ReadOnly Property IpColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_NotificacaoProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorAlunosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property NIFProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    ''' <summary>
    ''' Index 7 is Data, the eighth column added.
    ''' </summary>
    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property NotificacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorDestinatarioAlunosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorDestinatarioProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property NIFProfessorDestinatarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property HoraColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    ''' <summary>
    ''' Index 15 is the last column added; the collection holds 16 entries.
    ''' </summary>
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Name strings used by every property accessor and usable with LoadByParam. Each value must
    ''' equal a ColumnName in GetTableSchema. Some field names differ in case from their values, so
    ''' the string, not the field name, is what reaches the data layer.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        ''' <summary>
        ''' The field is spelled Pk_, while the stored name starts with PK_. Likewise the Fk_ fields
        ''' below map to names starting with FK_.
        ''' </summary>
        Public Shared Pk_NotificacaoApagadaProfessorLog As String = "PK_NotificacaoApagadaProfessorLog"
        Public Shared Utilizador As String = "Utilizador"
        ''' <summary>
        ''' The field Ip maps to the stored name "IP".
        ''' </summary>
        Public Shared Ip As String = "IP"
        Public Shared Fk_NotificacaoProfessor As String = "FK_NotificacaoProfessor"
        Public Shared Fk_ProfessorAlunos As String = "FK_ProfessorAlunos"
        Public Shared Fk_ProfessorProfissional As String = "FK_ProfessorProfissional"
        Public Shared NIFProfessor As String = "NIFProfessor"
        Public Shared Data As String = "Data"
        Public Shared Assunto As String = "Assunto"
        Public Shared Notificacao As String = "Notificacao"
        Public Shared Fk_ProfessorDestinatarioAlunos As String = "FK_ProfessorDestinatarioAlunos"
        Public Shared Fk_ProfessorDestinatarioProfissional As String = "FK_ProfessorDestinatarioProfissional"
        Public Shared NIFProfessorDestinatario As String = "NIFProfessorDestinatario"
        Public Shared Hora As String = "Hora"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
    End Structure

#End Region
#Region "Shared Methods"

    ''' <summary>
    ''' Creates and saves a new row in one call. Every integer and date argument is written as a
    ''' value, so this helper cannot leave the nullable columns NULL; a caller passing 0 stores 0.
    ''' The primary key is not a parameter because the database assigns it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varUtilizador As String, ByVal varIp As String, ByVal varFk_NotificacaoProfessor As Integer, ByVal varFk_ProfessorAlunos As Integer, ByVal varFk_ProfessorProfissional As Integer, ByVal varNIFProfessor As String, ByVal varData As Date, ByVal varAssunto As String, ByVal varNotificacao As String, ByVal varFk_ProfessorDestinatarioAlunos As Integer, ByVal varFk_ProfessorDestinatarioProfissional As Integer, ByVal varNIFProfessorDestinatario As String, ByVal varHora As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String)
        ' The parameterless constructor applies defaults and marks the record new, so the Save
        ' below inserts.
        Dim item As NotificacaoApagadaProfessorLog = New NotificacaoApagadaProfessorLog()

        item.Utilizador = varUtilizador

        item.Ip = varIp

        item.Fk_NotificacaoProfessor = varFk_NotificacaoProfessor

        item.Fk_ProfessorAlunos = varFk_ProfessorAlunos

        item.Fk_ProfessorProfissional = varFk_ProfessorProfissional

        item.NIFProfessor = varNIFProfessor

        item.Data = varData

        item.Assunto = varAssunto

        item.Notificacao = varNotificacao

        item.Fk_ProfessorDestinatarioAlunos = varFk_ProfessorDestinatarioAlunos

        item.Fk_ProfessorDestinatarioProfissional = varFk_ProfessorDestinatarioProfissional

        item.NIFProfessorDestinatario = varNIFProfessorDestinatario

        item.Hora = varHora

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        ' Save receives the request user's name when an HTTP context exists, and the thread
        ' principal's name otherwise.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the row identified by varPk_NotificacaoApagadaProfessorLog without loading it
    ''' first. Every column is assigned from the arguments, so all stored values are replaced, not
    ''' only the ones that changed.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_NotificacaoApagadaProfessorLog As Integer, ByVal varUtilizador As String, ByVal varIp As String, ByVal varFk_NotificacaoProfessor As Integer, ByVal varFk_ProfessorAlunos As Integer, ByVal varFk_ProfessorProfissional As Integer, ByVal varNIFProfessor As String, ByVal varData As Date, ByVal varAssunto As String, ByVal varNotificacao As String, ByVal varFk_ProfessorDestinatarioAlunos As Integer, ByVal varFk_ProfessorDestinatarioProfissional As Integer, ByVal varNIFProfessorDestinatario As String, ByVal varHora As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String)
        Dim item As NotificacaoApagadaProfessorLog = New NotificacaoApagadaProfessorLog()

        ' The key must be set, because the update targets the row by this value.
        item.Pk_NotificacaoApagadaProfessorLog = varPk_NotificacaoApagadaProfessorLog

        item.Utilizador = varUtilizador

        item.Ip = varIp

        item.Fk_NotificacaoProfessor = varFk_NotificacaoProfessor

        item.Fk_ProfessorAlunos = varFk_ProfessorAlunos

        item.Fk_ProfessorProfissional = varFk_ProfessorProfissional

        item.NIFProfessor = varNIFProfessor

        item.Data = varData

        item.Assunto = varAssunto

        item.Notificacao = varNotificacao

        item.Fk_ProfessorDestinatarioAlunos = varFk_ProfessorDestinatarioAlunos

        item.Fk_ProfessorDestinatarioProfissional = varFk_ProfessorDestinatarioProfissional

        item.NIFProfessorDestinatario = varNIFProfessorDestinatario

        item.Hora = varHora

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        ' The parameterless constructor marked the record new. Clearing IsNew here makes Save
        ' update the row with the given key instead of inserting another one.
        item.IsNew = False

        ' Same user-name choice as in Insert.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region
End Class
End Namespace
