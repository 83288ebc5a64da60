' Maps rows of the D_NomeAnoEscolar table to objects through SubSonic's ActiveRecord base class.
' Every constructor first calls SetSQLProps, which builds the table's column definitions once and
' registers them with the SubSonicProvider; it then applies defaults or loads a row by key or by
' column value. Properties read and write column values by the database names held in the Columns
' structure. The shared Insert and Update helpers build a fresh object, fill it from their
' arguments and save it under the current user's name. Nullable integer columns read as 0 when
' empty, and their HasValue companions are the way to tell null from a stored 0.
Imports System
Imports System.Data

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the D_NomeAnoEscolar table.
''' </summary>
<Serializable()> _
Public Class NomeAnoEscolar
    Inherits ActiveRecord(Of NomeAnoEscolar)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Default constructor. The schema comes first so that SetDefaults and the column accessors
    ''' have column definitions to work on, and MarkNew comes last so that a later Save inserts a
    ''' row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ' end Sub

    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' Unlike the default constructor, this one never calls SetDefaults. With
        ' useDatabaseDefaults False the record starts with no defaults applied, and with True
        ' ForceDefaults is used in their place.
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        ' end If
        MarkNew()
    End Sub
    ' end Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ' end Sub

    Public Sub New(ByVal keyID As Object)
        ' Loads the row whose primary key PK_NomeAnoEscolar equals keyID, once the schema and
        ' defaults are in place.
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ' end Sub

    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        ' Loads by an arbitrary column. columnName is a database column name, such as the strings
        ' in Columns, e.g. Columns.Designacao.
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    ' end Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Every constructor calls this before touching any column. GetTableSchema does its work only
    ''' while IsSchemaInitialized is False.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    ' end Sub
    
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Lazy fallback, so shared members such as CreateQuery and the Column properties work
            ' even before any instance has been built.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            ' end If
            Return BaseSchema
        End Get
    End Property
    ' end Property
    
    Private Shared Sub GetTableSchema()
        ' Builds the four column definitions. The order of the Add calls fixes the indexes 0 to 3
        ' used by the Column properties further down, so inserting or reordering a column here
        ' shifts those lookups.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_NomeAnoEscolar", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"

            'columns
            Dim colvarPkNomeAnoEscolar As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkNomeAnoEscolar.ColumnName = "PK_NomeAnoEscolar"
            colvarPkNomeAnoEscolar.DataType = DbType.Int32
            colvarPkNomeAnoEscolar.MaxLength = 0
            ' The key is generated by the database, so Insert never sets it.
            colvarPkNomeAnoEscolar.AutoIncrement = True
            colvarPkNomeAnoEscolar.IsNullable = False
            colvarPkNomeAnoEscolar.IsPrimaryKey = True
            colvarPkNomeAnoEscolar.IsForeignKey = False
            colvarPkNomeAnoEscolar.IsReadOnly = False
            schema.Columns.Add(colvarPkNomeAnoEscolar)

            Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            ' Designacao holds at most 10 ANSI characters and may be null.
            colvarDesignacao.MaxLength = 10
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schema.Columns.Add(colvarDesignacao)

            Dim colvarOrdemNoNivel As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOrdemNoNivel.ColumnName = "OrdemNoNivel"
            colvarOrdemNoNivel.DataType = DbType.Int32
            colvarOrdemNoNivel.MaxLength = 0
            colvarOrdemNoNivel.AutoIncrement = False
            colvarOrdemNoNivel.IsNullable = True
            colvarOrdemNoNivel.IsPrimaryKey = False
            colvarOrdemNoNivel.IsForeignKey = False
            colvarOrdemNoNivel.IsReadOnly = False
            schema.Columns.Add(colvarOrdemNoNivel)

            Dim colvarFk_NivelEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_NivelEnsino.ColumnName = "FK_NivelEnsino"
            colvarFk_NivelEnsino.DataType = DbType.Int32
            colvarFk_NivelEnsino.MaxLength = 0
            colvarFk_NivelEnsino.AutoIncrement = False
            colvarFk_NivelEnsino.IsNullable = True
            colvarFk_NivelEnsino.IsPrimaryKey = False
            ' This is the only column declared as a foreign key, pointing into C_NivelEnsino.
            colvarFk_NivelEnsino.IsForeignKey = True
            colvarFk_NivelEnsino.IsReadOnly = False
            colvarFk_NivelEnsino.ForeignKeyTableName = "C_NivelEnsino"
            schema.Columns.Add(colvarFk_NivelEnsino)

            ' BaseSchema is stored before registration, so the Schema property returns this
            ' instance from here on. Registering it under the table name lets provider-level
            ' queries find the same definition.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_NomeAnoEscolar", schema)
        End If
    End Sub
    ' end Sub
    
    Public Shared Function CreateQuery() As Query
        ' Going through Schema guarantees that the table definition exists before the Query is
        ' built on it.
        Return New Query(Schema)
    End Function
    ' end Function
#End Region

#Region "Props"
    <XmlAttribute("Pk_NomeAnoEscolar")> _
    Public Property Pk_NomeAnoEscolar() As Integer
        Get
            ' The key column is not nullable, so it is read straight as an Integer.
            Return GetColumnValue(Of Integer)(Columns.Pk_NomeAnoEscolar)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_NomeAnoEscolar, value)
        End Set
    End Property

    <XmlAttribute("Designacao")> _
    Public Property Designacao As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

    <XmlAttribute("OrdemNoNivel")> _
    Public Property OrdemNoNivel As Integer
        Get
            ' A null column makes the getter return Nothing as an Integer, which is 0. So 0 comes
            ' back both for null and for a stored 0, and OrdemNoNivelHasValue tells the two apart.
            Dim num As Int32? = GetColumnValue(Of Int32?)(Columns.OrdemNoNivel)
            If (Not num.HasValue()) Then
                Return Nothing
            Else
                Return num.Value()
            End If
        End Get
        Set(ByVal value As Integer)
            ' Always stores a concrete integer. Clearing the column to null goes through
            ' OrdemNoNivelHasValue = False.
            SetColumnValue(Columns.OrdemNoNivel, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property OrdemNoNivelHasValue() As Boolean
        Get
            If GetColumnValue(Of Int32?)(Columns.OrdemNoNivel).HasValue() Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter follows three cases. False writes null. True on a null column writes 0.
            ' True on a column already holding, e.g., 3 leaves the 3 untouched.
            Dim valueInDb As Int32? = GetColumnValue(Of Int32?)(Columns.OrdemNoNivel)
            If (Not value) Then
                SetColumnValue(Columns.OrdemNoNivel, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.OrdemNoNivel, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_NivelEnsino")> _
    Public Property Fk_NivelEnsino As Integer
        Get
            ' Same rule as OrdemNoNivel: a null foreign key reads as 0.
            Dim num As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_NivelEnsino)
            If (Not num.HasValue()) Then
                Return Nothing
            Else
                Return num.Value()
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_NivelEnsino, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_NivelEnsinoHasValue() As Boolean
        Get
            If GetColumnValue(Of Int32?)(Columns.Fk_NivelEnsino).HasValue() Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same three cases as OrdemNoNivelHasValue: False clears to null, True fills a null
            ' with 0, and True keeps an existing value.
            Dim valueInDb As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_NivelEnsino)
            If (Not value) Then
                SetColumnValue(Columns.Fk_NivelEnsino, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.Fk_NivelEnsino, 0)
            End If
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Creates a new record and saves it as an insert, leaving the key to the database.
    ''' OrdemNoNivel and Fk_NivelEnsino are always written as integers, so this path never stores
    ''' null in them; passing 0 stores 0.
    ''' </summary>
    Public Shared Sub Insert(ByVal varDesignacao As String, ByVal varOrdemNoNivel As Integer, ByVal varFk_NivelEnsino As Integer)
        Dim item As NomeAnoEscolar = New NomeAnoEscolar()

        item.Designacao = varDesignacao
        item.OrdemNoNivel = varOrdemNoNivel
        item.Fk_NivelEnsino = varFk_NivelEnsino

        ' The user name handed to Save comes from the web request when there is one, and otherwise
        ' from the thread's principal, so the helper also runs outside a request.
        If (Not (HttpContext.Current Is Nothing)) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    ' end Sub

    Public Shared Sub Update(ByVal varPk_NomeAnoEscolar As Integer, ByVal varDesignacao As String, ByVal varOrdemNoNivel As Integer, ByVal varFk_NivelEnsino As Integer)
        ' Builds a detached object rather than loading the stored row, so every column takes its
        ' value from the arguments, and the key argument selects the row.
        Dim item As NomeAnoEscolar = New NomeAnoEscolar()

        item.Pk_NomeAnoEscolar = varPk_NomeAnoEscolar
        item.Designacao = varDesignacao
        item.OrdemNoNivel = varOrdemNoNivel
        item.Fk_NivelEnsino = varFk_NivelEnsino
        ' Clearing IsNew makes Save treat the object as an existing row keyed by Pk_NomeAnoEscolar
        ' instead of inserting a new one.
        item.IsNew = False 
        If (Not (HttpContext.Current Is Nothing)) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    ' end Sub
#End Region

#Region "Columns Struct"
    Public Shared ReadOnly Property Pk_NomeAnoEscolarColumn() As TableSchema.TableColumn
        Get
            ' Index 0 follows the order of the Add calls in GetTableSchema. The same holds for
            ' indexes 1 to 3 below.
            Return Schema.Columns(0)
        End Get
    End Property
    ' end Property
    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    ' end Property
    Public Shared ReadOnly Property OrdemNoNivelColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    ' end Property
    Public Shared ReadOnly Property Fk_NivelEnsinoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    ' end Property
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member. x meets that
        ''' requirement and is not read by the shown code.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' These are database column names, not property names, and they are what GetColumnValue
        ''' and SetColumnValue receive. Note the upper-case PK_ and FK_ prefixes.
        ''' </summary>
        Public Shared Pk_NomeAnoEscolar As String = "PK_NomeAnoEscolar"
        Public Shared Designacao As String = "Designacao"
        Public Shared OrdemNoNivel As String = "OrdemNoNivel"
        Public Shared Fk_NivelEnsino As String = "FK_NivelEnsino"
    End Structure
#End Region
End Class
End Namespace
