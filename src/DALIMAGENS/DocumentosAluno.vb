Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIMAGENS

''' <summary>
''' This is an ActiveRecord class which wraps the DocumentosAlunos table.
''' </summary>
<Serializable()> _
Public Class DocumentosAluno
    Inherits ActiveRecord(Of DocumentosAluno)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Constructs a new DocumentosAluno
    ''' </summary>
    Public Sub New()
        ' Every constructor calls SetSQLProps first, so the shared schema is built and registered
        ' before any base-class call in this object can rely on it.
        SetSQLProps()
        InitSetDefaults()
        ' MarkNew flags the object as not yet stored, so a later Save inserts a row instead of
        ' updating one.
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. Passing False gives
    ''' an object with no defaults applied at all, and passing True applies ForceDefaults instead.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wraps SetDefaults for the constructors that use it, which are every constructor except the
    ''' Boolean one.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    ''' <summary>
    ''' Constructs a new DocumentosAluno
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        ' No MarkNew here: after defaults are set, the object's state comes from LoadByKey, which
        ' looks up the row by primary key value.
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Constructs a new DocumentosAluno
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        ' columnName must match a ColumnName defined in GetTableSchema; the Columns structure
        ' holds those exact strings.
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Builds the schema only through GetTableSchema, whose guard keeps repeated calls cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()

        GetTableSchema()

    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Lazy accessor: if no instance has been created yet, BaseSchema is still Nothing and is built
    ''' here. This lets CreateQuery and the typed column properties work from shared code alone.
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

        ' The schema is built and registered only while IsSchemaInitialized is false, so the
        ' column list is never duplicated by later constructors.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("DocumentosAlunos", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            ' The provider name used when creating this table must be the same one used below when
            ' the schema is registered, or queries would go to a provider that does not know this
            ' table.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'Columns
            Dim colvarPkDocumentoAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The primary key is auto-increment and not nullable, so its value comes from the
            ' database on insert; the shared Insert never sets it.
            colvarPkDocumentoAluno.ColumnName = "PK_DocumentoAluno"
            colvarPkDocumentoAluno.DataType = DbType.Int32
            colvarPkDocumentoAluno.MaxLength = 0
            colvarPkDocumentoAluno.AutoIncrement = True
            colvarPkDocumentoAluno.IsNullable = False
            colvarPkDocumentoAluno.IsPrimaryKey = True
            colvarPkDocumentoAluno.IsForeignKey = False
            colvarPkDocumentoAluno.IsReadOnly = False
            ' Columns are added in a fixed order that the typed column properties rely on:
            ' PK_DocumentoAluno is index 0, FK_Aluno 1, and so on up to ModifiedBy at 10.
            ' Inserting or reordering a column here shifts every index after it.
            schema.Columns.Add(colvarPkDocumentoAluno)

            Dim colvarFkAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Declared nullable. The Fk_Aluno property reads null as 0, and Fk_AlunoHasValue tells
            ' the two apart.
            colvarFkAluno.ColumnName = "FK_Aluno"
            colvarFkAluno.DataType = DbType.Int32
            colvarFkAluno.MaxLength = 0
            colvarFkAluno.AutoIncrement = False
            colvarFkAluno.IsNullable = True
            colvarFkAluno.IsPrimaryKey = False
            colvarFkAluno.IsForeignKey = False
            colvarFkAluno.IsReadOnly = False
            schema.Columns.Add(colvarFkAluno)

            Dim colvarDataDocumento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataDocumento.ColumnName = "DataDocumento"
            ' Nullable date; the DataDocumento property returns 1900-01-01 when the stored value
            ' is null.
            colvarDataDocumento.DataType = DbType.DateTime
            colvarDataDocumento.MaxLength = 0
            colvarDataDocumento.AutoIncrement = False
            colvarDataDocumento.IsNullable = True
            colvarDataDocumento.IsPrimaryKey = False
            colvarDataDocumento.IsForeignKey = False
            colvarDataDocumento.IsReadOnly = False
            schema.Columns.Add(colvarDataDocumento)

            Dim colvarEntidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEntidade.ColumnName = "Entidade"
            ' AnsiString columns map to non-Unicode text; MaxLength 255 is the limit recorded in
            ' the schema for this column.
            colvarEntidade.DataType = DbType.AnsiString
            colvarEntidade.MaxLength = 255
            colvarEntidade.AutoIncrement = False
            colvarEntidade.IsNullable = True
            colvarEntidade.IsPrimaryKey = False
            colvarEntidade.IsForeignKey = False
            colvarEntidade.IsReadOnly = False
            schema.Columns.Add(colvarEntidade)

            Dim colvarAssunto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAssunto.ColumnName = "Assunto"
            colvarAssunto.DataType = DbType.AnsiString
            ' Assunto allows up to 500 characters, twice the limit of Entidade and NomeFicheiro.
            colvarAssunto.MaxLength = 500
            colvarAssunto.AutoIncrement = False
            colvarAssunto.IsNullable = True
            colvarAssunto.IsPrimaryKey = False
            colvarAssunto.IsForeignKey = False
            colvarAssunto.IsReadOnly = False
            schema.Columns.Add(colvarAssunto)

            Dim colvarDocumento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDocumento.ColumnName = "Documento"
            ' Binary column for the document content; MaxLength is Int32.MaxValue, so the schema
            ' sets no practical size limit on the stored bytes.
            colvarDocumento.DataType = DbType.Binary
            colvarDocumento.MaxLength = 2147483647
            colvarDocumento.AutoIncrement = False
            colvarDocumento.IsNullable = True
            colvarDocumento.IsPrimaryKey = False
            colvarDocumento.IsForeignKey = False
            colvarDocumento.IsReadOnly = False
            schema.Columns.Add(colvarDocumento)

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
            ' CreatedOn through ModifiedBy are ordinary nullable columns here; none is marked
            ' read-only, so they are written from whatever values the caller supplies.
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

            ' BaseSchema is assigned before the schema is registered with the provider, so the
            ' Schema property sees it as soon as registration happens.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderImagens").AddSchema("DocumentosAlunos", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"

    ''' <summary>
    ''' Goes through the Schema property rather than BaseSchema, so it works even when no
    ''' DocumentosAluno has been constructed yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Each shared string must equal a ColumnName from GetTableSchema exactly, because the property
    ''' accessors look column values up by these names.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        Public Shared Pk_DocumentoAluno As String = "PK_DocumentoAluno"
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared DataDocumento As String = "DataDocumento"
        Public Shared Entidade As String = "Entidade"
        Public Shared Assunto As String = "Assunto"
        Public Shared Documento As String = "Documento"
        Public Shared NomeFicheiro As String = "NomeFicheiro"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region

#Region "Properties"


    <XmlAttribute("Pk_DocumentoAluno")> _
    Public Property Pk_DocumentoAluno() As Integer
        Get
            ' Read as a non-nullable Integer; the key column is declared not nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_DocumentoAluno)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DocumentoAluno, value)
        End Set
    End Property

    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            ' A null FK_Aluno is returned as 0, so 0 from this getter can mean null or a stored
            ' zero; check Fk_AlunoHasValue to tell them apart.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not temp.HasValue Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property
    ''' <summary>
    ''' Marked XmlIgnore so only the value property is serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_AlunoHasValue]() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting False stores null. Setting True stores 0 only when the column is currently
            ' null and otherwise leaves it alone. For example, a stored 7 stays 7, and a null
            ' becomes 0.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not value Then
                SetColumnValue(Columns.Fk_Aluno, Nothing)
            ElseIf value And temp Is Nothing Then
                SetColumnValue(Columns.Fk_Aluno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataDocumento")> _
    Public Property DataDocumento() As DateTime
        Get
            ' Null is returned as 1900-01-01. A stored 1900-01-01 therefore reads the same as null
            ' unless DataDocumentoHasValue is checked.
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDocumento) Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDocumento)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataDocumento, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [DataDocumentoHasValue]() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDocumento).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null column stores the same 1900-01-01 that the getter uses for
            ' null, so the getter returns the same date before and after. Setting False clears the
            ' column to null.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDocumento)
            If Not value Then
                SetColumnValue(Columns.DataDocumento, Nothing)
            ElseIf value And temp Is Nothing Then
                SetColumnValue(Columns.DataDocumento, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Entidade")> _
    Public Property Entidade() As String
        Get
            Return GetColumnValue(Of String)(Columns.Entidade)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Entidade, value)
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


    <XmlAttribute("Documento")> _
    Public Property Documento() As Byte()
        Get
            ' Returns the stored byte array as is; a null column comes back as Nothing.
            Return GetColumnValue(Of Byte())(Columns.Documento)
        End Get
        Set(ByVal value As Byte())
            SetColumnValue(Columns.Documento, value)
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
            ' Same null handling as DataDocumento: null reads as 1900-01-01.
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [CreatedOnHasValue]() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' False stores null; True on a null column stores 1900-01-01 and leaves an existing
            ' date unchanged.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And temp Is Nothing Then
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
            ' Null reads as 1900-01-01, as with the other date properties.
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [ModifiedOnHasValue]() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            ' Same rule as CreatedOnHasValue: only a null value is replaced, and it is replaced
            ' with 1900-01-01.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And temp Is Nothing Then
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


#End Region

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_DocumentoAlunoColumn() As TableSchema.TableColumn
        Get
            ' Index positions match the order of the Add calls in GetTableSchema.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DataDocumentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property EntidadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property DocumentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

#End Region
#Region "Shared Methods"
    ''' <summary>
    ''' Creates a new record through the parameterless constructor, so it is marked new, and sets
    ''' every column except the auto-increment key. Because the date and FK_Aluno parameters are
    ''' non-nullable, this method always writes a value to them and never stores null there.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varDataDocumento As DateTime, ByVal varEntidade As String, ByVal varAssunto As String, ByVal varDocumento() As Byte, ByVal varNomeFicheiro As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New DocumentosAluno()
        item.Fk_Aluno = varFk_Aluno
        item.DataDocumento = varDataDocumento
        item.Entidade = varEntidade
        item.Assunto = varAssunto
        item.Documento = varDocumento
        item.NomeFicheiro = varNomeFicheiro
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' The user name passed to Save comes from the ASP.NET request's user when there is an
        ' HttpContext, and otherwise from the current thread's principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds an unloaded instance, sets the key and every other column from the parameters, and
    ''' saves it. All columns are overwritten, including the creation fields and the document bytes,
    ''' so callers must pass the full row.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_DocumentoAluno As Integer, ByVal varFk_Aluno As Integer, ByVal varDataDocumento As DateTime, ByVal varEntidade As String, ByVal varAssunto As String, ByVal varDocumento() As Byte, ByVal varNomeFicheiro As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New DocumentosAluno()
        item.Pk_DocumentoAluno = varPk_DocumentoAluno
        item.Fk_Aluno = varFk_Aluno
        item.DataDocumento = varDataDocumento
        item.Entidade = varEntidade
        item.Assunto = varAssunto
        item.Documento = varDocumento
        item.NomeFicheiro = varNomeFicheiro
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' The parameterless constructor marked the item new; clearing IsNew makes Save update the
        ' row with the given key instead of inserting a new one.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

End Class
End Namespace
