' Maps rows of the C_DisciplinaDordaZo table onto a SubSonic ActiveRecord with three columns: an
' auto-increment integer key, an integer FK_Disciplina and an AnsiString of up to 50 characters.
' Every constructor first builds the table schema. That schema is created once, kept in BaseSchema
' and registered with the SubSonicProvider. The constructor then either sets defaults and marks
' the record new, or loads an existing row. Typed properties read and write column values through
' the names held in the Columns structure. The static Insert and Update methods build a record
' from their arguments and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the C_DisciplinaDordaZo table.
''' </summary>
<Serializable()> _
Public Class DisciplinaDordaZo
    Inherits ActiveRecord(Of DisciplinaDordaZo)
    
    #Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Creates an unsaved record. The schema is built before SetDefaults and MarkNew because both
    ''' work on the columns it declares, and MarkNew makes the next Save an insert.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub
    
    ''' <summary>
    ''' With useDatabaseDefaults False no defaults are applied at all, not even SetDefaults. With
    ''' True, ForceDefaults takes its place. In both cases the record is marked new.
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
    ''' Builds the schema, applies the same defaults as the parameterless constructor, then loads
    ''' the row whose primary key equals keyID.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub
    
     ''' <summary>
     ''' Works like the key constructor but selects the row by any column, for example
     ''' Columns.Fk_Disciplina with the value 7.
     ''' </summary>
     Public Sub New(ByVal columnName As String, ByVal columnValue as Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByParam(columnName, columnValue)
    End Sub
    
    #End Region
    
    #Region "Schema and Query Accessor"
    
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
    ''' <summary>
    ''' Builds the schema on demand when BaseSchema is still Nothing. This lets CreateQuery and the
    ''' column accessors work before any instance has been constructed.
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
    ''' The IsSchemaInitialized guard means the body runs only until a schema exists. Later
    ''' constructors reuse it. Columns are added in the order key, FK_Disciplina,
    ''' IdDisciplinaDordaZo, and the index-based accessors at the end of the class rely on that
    ''' order.
    ''' </summary>
    Private Shared Sub GetTableSchema() 
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("C_DisciplinaDordaZo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection
            
            schemaTable.SchemaName = "dbo"
            'columns
            
            Dim colvarPkDisciplinaDordaZo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarPkDisciplinaDordaZo.ColumnName = "PK_DisciplinaDordaZo"
            colvarPkDisciplinaDordaZo.DataType = DbType.Int32
            colvarPkDisciplinaDordaZo.MaxLength = 0
            ' The database generates the key. That is why Insert never assigns it and Update must
            ' receive it.
            colvarPkDisciplinaDordaZo.AutoIncrement = True
            colvarPkDisciplinaDordaZo.IsNullable = False
            colvarPkDisciplinaDordaZo.IsPrimaryKey = True
            colvarPkDisciplinaDordaZo.IsForeignKey = False
            colvarPkDisciplinaDordaZo.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkDisciplinaDordaZo)
            
            Dim colvarFkDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkDisciplina.ColumnName = "FK_Disciplina"
            colvarFkDisciplina.DataType = DbType.Int32
            colvarFkDisciplina.MaxLength = 0
            colvarFkDisciplina.AutoIncrement = false
            colvarFkDisciplina.IsNullable = false
            colvarFkDisciplina.IsPrimaryKey = false
            colvarFkDisciplina.IsForeignKey = false
            colvarFkDisciplina.IsReadOnly = false
            schemaTable.Columns.Add(colvarFkDisciplina)
            
            Dim colvarIdDisciplinaDordaZo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarIdDisciplinaDordaZo.ColumnName = "IdDisciplinaDordaZo"
            colvarIdDisciplinaDordaZo.DataType = DbType.AnsiString
            colvarIdDisciplinaDordaZo.MaxLength = 50
            colvarIdDisciplinaDordaZo.AutoIncrement = false
            colvarIdDisciplinaDordaZo.IsNullable = false
            colvarIdDisciplinaDordaZo.IsPrimaryKey = false
            colvarIdDisciplinaDordaZo.IsForeignKey = false
            colvarIdDisciplinaDordaZo.IsReadOnly = false
            schemaTable.Columns.Add(colvarIdDisciplinaDordaZo)
            
            ' BaseSchema is what the Schema property returns and what instance construction relies
            ' on.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_DisciplinaDordaZo", schemaTable)
        End If
    End Sub
    
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
    #End Region
    
    #Region "Props"
    
    ''' <summary>
    ''' Each column is serialized as an XML attribute named after the property, so the attribute
    ''' reads Pk_ while the database column is PK_.
    ''' </summary>
    <XmlAttribute("Pk_DisciplinaDordaZo")> _
    Public Property Pk_DisciplinaDordaZo As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_DisciplinaDordaZo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DisciplinaDordaZo, value)
        End Set
    End Property
    
    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_Disciplina)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property
    
    <XmlAttribute("IdDisciplinaDordaZo")> _
    Public Property IdDisciplinaDordaZo As String
        Get
            Return GetColumnValue(Of String)(Columns.IdDisciplinaDordaZo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.IdDisciplinaDordaZo, value)
        End Set
    End Property
    
    #End Region
    
    #Region "ObjectDataSource support"
    
    
    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(varFk_Disciplina As Integer,varIdDisciplinaDordaZo As String)
        ' A new record starts marked new, so Save inserts it and the database assigns
        ' Pk_DisciplinaDordaZo.
        Dim item As New DisciplinaDordaZo()
        
        item.Fk_Disciplina = varFk_Disciplina
        
        item.IdDisciplinaDordaZo = varIdDisciplinaDordaZo
        
    
        ' Outside a web request HttpContext.Current is Nothing, so the name of the thread's
        ' current principal is passed to Save instead.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(varPk_DisciplinaDordaZo As Integer,varFk_Disciplina As Integer,varIdDisciplinaDordaZo As String)
        ' Update never reads the row first. Every column is overwritten with the arguments, and
        ' IsNew = False turns Save into an update keyed by varPk_DisciplinaDordaZo.
        Dim item As New DisciplinaDordaZo()
        
            item.Pk_DisciplinaDordaZo = varPk_DisciplinaDordaZo
        
            item.Fk_Disciplina = varFk_Disciplina
        
            item.IdDisciplinaDordaZo = varIdDisciplinaDordaZo
        
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    #End Region
    
    
    #Region "Columns Struct"
    ''' <summary>
    ''' The lookup is positional. Index 0 is the key only because GetTableSchema adds it first, and
    ''' reordering those additions would change what each accessor returns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_DisciplinaDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property IdDisciplinaDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    ''' <summary>
    ''' Holds the database column names that the properties pass to GetColumnValue and
    ''' SetColumnValue, so a renamed column needs changing only here.
    ''' </summary>
    Public Structure Columns
        
        Public x As Integer
 
        Public Shared Pk_DisciplinaDordaZo As String = "PK_DisciplinaDordaZo"
        Public Shared Fk_Disciplina As String = "FK_Disciplina"
        Public Shared IdDisciplinaDordaZo As String = "IdDisciplinaDordaZo"

    End Structure
    
    #End Region
    
End Class
End Namespace
