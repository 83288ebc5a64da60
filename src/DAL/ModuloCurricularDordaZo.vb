' Maps rows of the C_ModuloCurricularDordaZo table onto ActiveRecord objects. The table has an
' auto-incremented integer key and two required integer columns. Every constructor first builds or
' reuses the shared table schema. It then either marks the object new or loads a row by key or by
' a column value. The schema is built once, kept as the base schema and registered with the
' SubSonicProvider provider under the table name. Shared Insert and Update helpers fill a fresh
' object from their arguments and save it under the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the C_ModuloCurricularDordaZo table.
''' </summary>
<Serializable()> _
Public Class ModuloCurricularDordaZo
    Inherits ActiveRecord(Of ModuloCurricularDordaZo)
#Region "Default Settings"
    ''' <summary>
    ''' The schema is built before SetDefaults runs, so defaults are applied against an existing
    ''' schema. MarkNew flags the object so that a later Save inserts rather than updates.
    ''' </summary>
    Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. With
    ''' useDatabaseDefaults True it calls ForceDefaults instead, and with False no defaults are
    ''' applied at all.
    ''' </summary>
    Sub New(ByVal useDatabaseDefaults As Boolean)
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
    ''' Defaults are set first and the row whose primary key equals keyID is loaded afterwards. This
    ''' object is not marked new.
    ''' </summary>
    Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' Same order as the key constructor, but the row is looked up by the named column's value, for
    ''' example ("IdModuloDordaZo", 5).
    ''' </summary>
    Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    
    ''' <summary>
    ''' Every constructor and the Schema property call this first, so the table schema exists before
    ''' anything reads it.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
            GetTableSchema()
    End Sub
#End Region
    
#Region "Schema Accessor"
    ''' <summary>
    ''' The schema is built lazily on first access while BaseSchema is still Nothing. Later calls
    ''' return the stored table.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps
            End If
            Return BaseSchema
        End Get
    End Property
    
    Private Shared Sub GetTableSchema()
        ' This guard keeps the schema from being built and registered a second time once it is
        ' initialized.
        If Not IsSchemaInitialized Then
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("C_ModuloCurricularDordaZo",TableType.Table, DataService.GetInstance("SubSonicProvider"))
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns
        
            Dim colvarPkModuloCurricularDordaZo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkModuloCurricularDordaZo.ColumnName = "PK_ModuloCurricularDordaZo"
            colvarPkModuloCurricularDordaZo.DataType = DbType.Int32
            colvarPkModuloCurricularDordaZo.MaxLength = 0
            ' The key is generated by the database, which is why Insert never assigns it.
            colvarPkModuloCurricularDordaZo.AutoIncrement = True
            colvarPkModuloCurricularDordaZo.IsNullable = False
            colvarPkModuloCurricularDordaZo.IsPrimaryKey = True
            colvarPkModuloCurricularDordaZo.IsForeignKey = False
            colvarPkModuloCurricularDordaZo.IsReadOnly = False
            
            ' Columns are added in the order 0, 1, 2. The Column accessors at the end of the class
            ' read them back by those indexes, so this order must not change.
            schema.Columns.Add(colvarPkModuloCurricularDordaZo)
            
            Dim colvarFkModuloCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkModuloCurricular.ColumnName = "FK_ModuloCurricular"
            colvarFkModuloCurricular.DataType = DbType.Int32
            colvarFkModuloCurricular.MaxLength = 0
            colvarFkModuloCurricular.AutoIncrement = False
            colvarFkModuloCurricular.IsNullable = False
            colvarFkModuloCurricular.IsPrimaryKey = False
            colvarFkModuloCurricular.IsForeignKey = False
            colvarFkModuloCurricular.IsReadOnly = False
            
            schema.Columns.Add(colvarFkModuloCurricular)
            
            Dim colvarIdModuloDordaZo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdModuloDordaZo.ColumnName = "IdModuloDordaZo"
            colvarIdModuloDordaZo.DataType = DbType.Int32
            colvarIdModuloDordaZo.MaxLength = 0
            colvarIdModuloDordaZo.AutoIncrement = False
            colvarIdModuloDordaZo.IsNullable = False
            colvarIdModuloDordaZo.IsPrimaryKey = False
            colvarIdModuloDordaZo.IsForeignKey = False
            colvarIdModuloDordaZo.IsReadOnly = False
            
            schema.Columns.Add(colvarIdModuloDordaZo)
            
            ' Storing the table here is what the Schema property returns and what its Nothing
            ' check tests.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ModuloCurricularDordaZo", schema)
        End If
    End Sub
    
#End Region

    
#Region "Query Accessor"
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region
    
#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings, which the properties below use as keys
    ''' for GetColumnValue and SetColumnValue.
    ''' </summary>
    Public Structure Columns
        
        ''' <summary>
        ''' A Visual Basic structure must have at least one instance member. This field supplies it
        ''' and carries no data.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_ModuloCurricularDordaZo As string = "PK_ModuloCurricularDordaZo"
        Public Shared Fk_ModuloCurricular As string = "FK_ModuloCurricular"
        Public Shared IdModuloDordaZo As string = "IdModuloDordaZo"
    End Structure
#End Region
    
#Region "Properties"
    
    ''' <summary>
    ''' Serialized as an XML attribute. The value lives in the record's column store and is read and
    ''' written by column name.
    ''' </summary>
    <XmlAttribute("Pk_ModuloCurricularDordaZo")> 
    Public Property Pk_ModuloCurricularDordaZo As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ModuloCurricularDordaZo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ModuloCurricularDordaZo, value)
        End Set
    End Property
     
    <XmlAttribute("Fk_ModuloCurricular")> 
    Public Property Fk_ModuloCurricular As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ModuloCurricular)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ModuloCurricular, value)
        End Set
    End Property
     
    <XmlAttribute("IdModuloDordaZo")> 
    Public Property IdModuloDordaZo As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.IdModuloDordaZo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IdModuloDordaZo, value)
        End Set
    End Property
    
#End Region
    
    
#Region "Shared Helper Methods "
    
    ''' <summary>
    ''' Creates a new object, which receives defaults and is marked new, sets both data columns and
    ''' saves it as an insert. The key is left for the database to assign.
    ''' </summary>
    Public Shared Sub Insert(
	varFk_ModuloCurricular As Integer,
	varIdModuloDordaZo As Integer) 
        
        Dim item As new ModuloCurricularDordaZo()
        
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        
        item.IdModuloDordaZo = varIdModuloDordaZo
        
        ' Inside a web request, the request user's name is passed to Save. Elsewhere, the current
        ' thread principal's name is used.
        if System.Web.HttpContext.Current isnot nothing then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    ''' <summary>
    ''' Writes every column of the row keyed by varPk_ModuloCurricularDordaZo without loading it
    ''' first.
    ''' </summary>
    Public Shared Sub Update(
	varPk_ModuloCurricularDordaZo As Integer,
	varFk_ModuloCurricular As Integer,
	varIdModuloDordaZo As Integer) 
    
        Dim item As new ModuloCurricularDordaZo()
        
        item.Pk_ModuloCurricularDordaZo = varPk_ModuloCurricularDordaZo
        
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        
        item.IdModuloDordaZo = varIdModuloDordaZo
        
        ' Clearing IsNew makes Save issue an update of the row with the given key instead of
        ' inserting a new row.
        item.IsNew = false
        If System.Web.HttpContext.Current isnot nothing then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
#End Region
    
    
#Region "Columns"
    
    ''' <summary>
    ''' Index 0 matches the first column added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ModuloCurricularDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_ModuloCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property IdModuloDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
#End Region
	
End Class
End Namespace
