' Maps the D_Log table to an ActiveRecord entity with one typed property per column. Every
' constructor first builds the table schema once, in column order, and registers it with the
' SubSonicProvider, so the positional column accessors and the Columns name strings both depend on
' that order. Properties read and write through the base class's column store by column name. The
' nullable CreatedOn and FK_RegistoTabelaOrigem columns read back as fixed placeholders and have a
' companion HasValue flag. The shared Insert and Update helpers fill a fresh instance and save it
' under the current web or thread user name.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the D_Log table.
''' </summary>
<Serializable()> _
Public Class Log
    Inherits ActiveRecord(Of Log)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Fresh record for inserting: the schema is ensured first, then the code-side defaults via
    ''' SetDefaults, then MarkNew so a later Save inserts.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        Me.MarkNew()
    End Sub


    ''' <summary>
    ''' Same as the parameterless constructor except that SetDefaults is never called. When
    ''' useDatabaseDefaults is True, ForceDefaults is used instead; when False, the record starts
    ''' with no defaults at all.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            Me.ForceDefaults()
        End If
        Me.MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key; defaults are set first and LoadByKey runs after them.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching a single column name, such as one of the Columns strings, to a value,
    ''' rather than by key.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called at the start of every constructor and by Schema, so no column access happens before
    ''' the table schema exists.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Lazy accessor: while BaseSchema is still Nothing the schema is built on first use, so shared
    ''' members such as CreateQuery work before any instance exists.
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
    ''' Builds the column list only while IsSchemaInitialized is False. Columns are added in the
    ''' order the accessors in the Columns Struct region read by index, so inserting or reordering
    ''' one here shifts every later index.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_Log", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_Log As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPk_Log.ColumnName = "PK_Log"
            colvarPk_Log.DataType = DbType.Int32
            colvarPk_Log.MaxLength = 0
            ' AutoIncrement together with IsPrimaryKey means the database supplies this value on
            ' insert, which is why Insert never sets Pk_Log.
            colvarPk_Log.AutoIncrement = True
            colvarPk_Log.IsNullable = False
            colvarPk_Log.IsPrimaryKey = True
            colvarPk_Log.IsForeignKey = False
            colvarPk_Log.IsReadOnly = False

            schema.Columns.Add(colvarPk_Log)

            Dim colvarIp As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIp.ColumnName = "IP"
            colvarIp.DataType = DbType.AnsiString
            colvarIp.MaxLength = 50
            colvarIp.AutoIncrement = False
            colvarIp.IsNullable = True
            colvarIp.IsPrimaryKey = False
            colvarIp.IsForeignKey = False
            colvarIp.IsReadOnly = False

            schema.Columns.Add(colvarIp)

            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.AnsiString
            colvarTipo.MaxLength = 250
            colvarTipo.AutoIncrement = False
            colvarTipo.IsNullable = True
            colvarTipo.IsPrimaryKey = False
            colvarTipo.IsForeignKey = False
            colvarTipo.IsReadOnly = False

            schema.Columns.Add(colvarTipo)

            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            ' 2147483647 is Int32.MaxValue, the largest length this setting can hold; Ficheiro
            ' uses the same for its binary content.
            colvarDescricao.MaxLength = 2147483647
            colvarDescricao.AutoIncrement = False
            colvarDescricao.IsNullable = True
            colvarDescricao.IsPrimaryKey = False
            colvarDescricao.IsForeignKey = False
            colvarDescricao.IsReadOnly = False

            schema.Columns.Add(colvarDescricao)

            Dim colvarFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFicheiro.ColumnName = "Ficheiro"
            colvarFicheiro.DataType = DbType.Binary
            colvarFicheiro.MaxLength = 2147483647
            colvarFicheiro.AutoIncrement = False
            colvarFicheiro.IsNullable = True
            colvarFicheiro.IsPrimaryKey = False
            colvarFicheiro.IsForeignKey = False
            colvarFicheiro.IsReadOnly = False

            schema.Columns.Add(colvarFicheiro)

            Dim colvarNomeFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNomeFicheiro.ColumnName = "NomeFicheiro"
            colvarNomeFicheiro.DataType = DbType.AnsiString
            colvarNomeFicheiro.MaxLength = 255
            colvarNomeFicheiro.AutoIncrement = False
            colvarNomeFicheiro.IsNullable = True
            colvarNomeFicheiro.IsPrimaryKey = False
            colvarNomeFicheiro.IsForeignKey = False
            colvarNomeFicheiro.IsReadOnly = False

            schema.Columns.Add(colvarNomeFicheiro)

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

            Dim colvarFk_RegistoTabelaOrigem As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_RegistoTabelaOrigem.ColumnName = "FK_RegistoTabelaOrigem"
            colvarFk_RegistoTabelaOrigem.DataType = DbType.Int32
            colvarFk_RegistoTabelaOrigem.MaxLength = 0
            colvarFk_RegistoTabelaOrigem.AutoIncrement = False
            colvarFk_RegistoTabelaOrigem.IsNullable = True
            colvarFk_RegistoTabelaOrigem.IsPrimaryKey = False
            ' Named like a foreign key but declared with IsForeignKey False, so the schema records
            ' no relation for this column.
            colvarFk_RegistoTabelaOrigem.IsForeignKey = False
            colvarFk_RegistoTabelaOrigem.IsReadOnly = False

            schema.Columns.Add(colvarFk_RegistoTabelaOrigem)

            ' Schema rebuilds only while BaseSchema is Nothing, so this assignment ends lazy
            ' initialization for later calls.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_Log", schema)
        End If
    End Sub

#End Region

#Region "Query Accessors"
    ''' <summary>
    ''' Starts a query over D_Log; going through Schema means the table is registered even if no Log
    ''' has been constructed yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Get Set Properties"
    ''' <summary>
    ''' XML attribute names follow the property names, not the database names, e.g. Pk_Log here
    ''' versus the PK_Log column; the Columns strings hold the database names.
    ''' </summary>
    <XmlAttribute("Pk_Log")> _
    Public Property Pk_Log() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_Log)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_Log, value)
        End Set
    End Property

    <XmlAttribute("Ip")> _
    Public Property Ip() As String
        Get
            Return GetColumnValue(Of String)(Columns.Ip)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Ip, value)
        End Set
    End Property

    <XmlAttribute("Tipo")> _
    Public Property Tipo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Tipo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Tipo, value)
        End Set
    End Property

    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property

    <XmlAttribute("Ficheiro")> _
    Public Property Ficheiro() As Byte()
        Get
            Return GetColumnValue(Of Byte())(Columns.Ficheiro)
        End Get
        Set(ByVal value As Byte())
            SetColumnValue(Columns.Ficheiro, value)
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

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim colValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            ' A null column reads as 1 January 1900 instead of failing, so callers cannot tell
            ' null from that date here; CreatedOnHasValue distinguishes them.
            Return If(Not colValue.HasValue, New DateTime(1900, 1, 1), colValue.Value)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Marked XmlIgnore so only CreatedOn itself is serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing
        End Get
        Set(value As Boolean)
            ' Setting False stores null. Setting True fills in 1 January 1900 only when the column
            ' is currently null, and leaves any existing date untouched.
            Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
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

    <XmlAttribute("Fk_RegistoTabelaOrigem")> _
    Public Property Fk_RegistoTabelaOrigem() As Integer
        Get
            ' A null column reads as 0, since CType(Nothing, Integer) is 0;
            ' Fk_RegistoTabelaOrigemHasValue tells a stored 0 apart from null. The column value is
            ' fetched twice, once to test and once to return.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_RegistoTabelaOrigem) Is Nothing, CType(Nothing, Integer), GetColumnValue(Of Integer?)(Columns.Fk_RegistoTabelaOrigem))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_RegistoTabelaOrigem, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_RegistoTabelaOrigemHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Integer?)(Columns.Fk_RegistoTabelaOrigem) Is Nothing
        End Get
        Set(value As Boolean)
            ' Mirrors CreatedOnHasValue: False writes null, and True writes 0 only when the column
            ' is null, so an existing value is kept.
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_RegistoTabelaOrigem)
            If Not value Then
                SetColumnValue(Columns.Fk_RegistoTabelaOrigem, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_RegistoTabelaOrigem, 0)
            End If
        End Set
    End Property


#End Region

#Region "Methods"
    ''' <summary>
    ''' Creates and saves a new row from the given values in one call, leaving Pk_Log for the
    ''' database to generate. varCreatedOn and varFk_RegistoTabelaOrigem are non-nullable, so this
    ''' helper cannot store null in those columns.
    ''' </summary>
    Public Shared Sub Insert(ByVal varIp As String, ByVal varTipo As String, ByVal varDescricao As String, ByVal varFicheiro As Byte(), ByVal varNomeFicheiro As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varFk_RegistoTabelaOrigem As Integer)
        Dim item As New Log()

        item.Ip = varIp

        item.Tipo = varTipo

        item.Descricao = varDescricao

        item.Ficheiro = varFicheiro

        item.NomeFicheiro = varNomeFicheiro

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.Fk_RegistoTabelaOrigem = varFk_RegistoTabelaOrigem


        ' The user name passed to Save comes from the web request when one exists, otherwise from
        ' the current thread principal, so the helper also works outside ASP.NET.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes every column from the arguments onto the row keyed by varPk_Log without loading that
    ''' row first.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_Log As Integer, ByVal varIp As String, ByVal varTipo As String, ByVal varDescricao As String, ByVal varFicheiro As Byte(), ByVal varNomeFicheiro As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varFk_RegistoTabelaOrigem As Integer)
        Dim item As New Log()

        item.Pk_Log = varPk_Log

        item.Ip = varIp

        item.Tipo = varTipo

        item.Descricao = varDescricao

        item.Ficheiro = varFicheiro

        item.NomeFicheiro = varNomeFicheiro

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.Fk_RegistoTabelaOrigem = varFk_RegistoTabelaOrigem

        ' Clearing IsNew, which the constructor set through MarkNew, makes Save treat this as an
        ' existing row to update rather than a new one to insert.
        item.IsNew = False


        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Each accessor returns the schema column by position, from 0 for PK_Log to 8 for
    ''' FK_RegistoTabelaOrigem, matching the Add order in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_LogColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property IpColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property FicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_RegistoTabelaOrigemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

#End Region
    
    ''' <summary>
    ''' Database column names used by the property getters and setters; they must match the
    ''' ColumnName values set in GetTableSchema.
    ''' </summary>
    Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and every name below
        ''' is Shared.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_Log As String = "PK_Log"
        Public Shared Ip As String = "IP"
        Public Shared Tipo As String = "Tipo"
        Public Shared Descricao As String = "Descricao"
        Public Shared Ficheiro As String = "Ficheiro"
        Public Shared NomeFicheiro As String = "NomeFicheiro"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared Fk_RegistoTabelaOrigem As String = "FK_RegistoTabelaOrigem"

    End Structure

End Class
End Namespace
