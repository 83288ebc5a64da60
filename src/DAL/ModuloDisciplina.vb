' Maps rows of the C_ModuloDisciplina table to ActiveRecord objects and supplies a typed
' collection of them. Each record links optionally to a ModuloCurricular and a MatrizCurricular
' row through nullable foreign keys, and it carries created and modified columns. Nullable columns
' appear as plain values that read as 0 or a fixed DateTime when empty. Each is paired with a
' HasValue property that reports or sets the empty state. The collection's Filter checks its items
' against its where conditions and removes every item that fails an equality test. The table
' schema is built once on first use and registered with the SubSonicProvider provider.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Serialization


Namespace DAL
''' <summary>
''' Strongly-typed collection for the ModuloDisciplina class.
''' </summary>
<Serializable()> _
Public Class ModuloDisciplinaCollection
    Inherits ActiveList(Of ModuloDisciplina, ModuloDisciplinaCollection)
    Public Sub New()
    End Sub
    
''' <summary>
''' Keeps only the items whose properties equal the values of every Equals condition in the
''' collection's wheres. It removes the rest in place and returns the same collection. Conditions
''' with any other comparison never cause a removal.
''' </summary>
Public Function Filter() As ModuloDisciplinaCollection
    dim i as integer
    ' Walks from the last index down so that removing an item does not shift the positions of
    ' items not yet visited. With three items, the indexes checked are 2, 1 and then 0.
    For i = Me.Count - 1 To 0 Step -1
        Dim u As ModuloDisciplina = Me(i)

        For Each w As SubSonic.Where in Me.wheres
            ' Here match means the item fails this condition and must be removed. It is reset to
            ' False for each condition.
            dim match as boolean = false
            ' The property is looked up ignoring case, so a where's ColumnName may differ from the
            ' property name in casing only.
            Dim property1 As System.Reflection.PropertyInfo = u.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
            If property1.CanRead Then
                Dim value As Object = property1.GetValue(u, Nothing)
                select case w.Comparison
                
                    Case SubSonic.Comparison.Equals
                        ' Object.Equals compares both value and type. A Fk_ModuloCurricular of 4
                        ' against an Integer parameter of 4 keeps the item, while a parameter of
                        ' 5, or a Long 4, removes it.
                        If Not Object.Equals(value, w.ParameterValue) Then match = true
                
                End Select
            End If
            
            If match Then
                ' One failed condition is enough. Exit For stops checking the remaining conditions
                ' for an item that is already removed.
                Me.Remove(u)
                Exit For
            End If
        Next
    Next
    Return Me
End Function
    
End Class
''' <summary>
''' This is an ActiveRecord class which wraps the C_ModuloDisciplina table.
''' </summary>
<Serializable()> _
Public Class ModuloDisciplina
    Inherits ActiveRecord(Of ModuloDisciplina)
#Region "Default Settings"
    ''' <summary>
    ''' The schema is built before defaults are set, and the object is marked new so Save will
    ''' insert it.
    ''' </summary>
    Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' SetDefaults is skipped here, and ForceDefaults runs only when useDatabaseDefaults is True.
    ''' The only columns with a DefaultSetting in this schema are CreatedOn and ModifiedOn.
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
    ''' Defaults are set, then the row whose key equals keyID is loaded. The object is not marked
    ''' new.
    ''' </summary>
    Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' Loads by the value of the named column instead of by the key, after the same schema and
    ''' default steps.
    ''' </summary>
    Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    
    ''' <summary>
    ''' Called first by every constructor and by Schema, so the schema exists before defaults or
    ''' loads use it.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
            GetTableSchema()
    End Sub
#End Region
    
#Region "Schema Accessor"
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' The schema is built on first access only. Afterwards, the stored BaseSchema is
            ' returned as is.
            If BaseSchema Is Nothing Then
                SetSQLProps
            End If
            Return BaseSchema
        End Get
    End Property
    
    Private Shared Sub GetTableSchema()
        ' The guard prevents a second build and a second registration with the provider.
        If Not IsSchemaInitialized Then
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("C_ModuloDisciplina",TableType.Table, DataService.GetInstance("SubSonicProvider"))
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns
        
            Dim colvarPkModuloDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkModuloDisciplina.ColumnName = "PK_ModuloDisciplina"
            colvarPkModuloDisciplina.DataType = DbType.Int32
            colvarPkModuloDisciplina.MaxLength = 0
            ' The database generates this key, so Insert never sets it and Update must be given
            ' it.
            colvarPkModuloDisciplina.AutoIncrement = True
            colvarPkModuloDisciplina.IsNullable = False
            colvarPkModuloDisciplina.IsPrimaryKey = True
            colvarPkModuloDisciplina.IsForeignKey = False
            colvarPkModuloDisciplina.IsReadOnly = False
            
            schema.Columns.Add(colvarPkModuloDisciplina)
            
            Dim colvarFkModuloCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkModuloCurricular.ColumnName = "FK_ModuloCurricular"
            colvarFkModuloCurricular.DataType = DbType.Int32
            colvarFkModuloCurricular.MaxLength = 0
            colvarFkModuloCurricular.AutoIncrement = False
            ' The column is a nullable foreign key into C_ModuloCurricular. An empty value reads
            ' back as 0 through Fk_ModuloCurricular, and only Fk_ModuloCurricularHasValue tells it
            ' apart from a stored 0.
            colvarFkModuloCurricular.IsNullable = True
            colvarFkModuloCurricular.IsPrimaryKey = False
            colvarFkModuloCurricular.IsForeignKey = True
            colvarFkModuloCurricular.IsReadOnly = False
            colvarFkModuloCurricular.ForeignKeyTableName = "C_ModuloCurricular"
            schema.Columns.Add(colvarFkModuloCurricular)
            
            Dim colvarFkMatrizCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkMatrizCurricular.ColumnName = "FK_MatrizCurricular"
            colvarFkMatrizCurricular.DataType = DbType.Int32
            colvarFkMatrizCurricular.MaxLength = 0
            colvarFkMatrizCurricular.AutoIncrement = False
            ' Nullable foreign key into C_MatrizCurricular, treated the same way as
            ' FK_ModuloCurricular.
            colvarFkMatrizCurricular.IsNullable = True
            colvarFkMatrizCurricular.IsPrimaryKey = False
            colvarFkMatrizCurricular.IsForeignKey = True
            colvarFkMatrizCurricular.IsReadOnly = False
            colvarFkMatrizCurricular.ForeignKeyTableName = "C_MatrizCurricular"
            schema.Columns.Add(colvarFkMatrizCurricular)
            
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            
                ' The column's database default is SQL Server's getdate(), the server's current
                ' time.
                colvarCreatedOn.DefaultSetting = "(getdate())"
            schema.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' Non-Unicode text limited to 50 characters.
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
            
                colvarModifiedOn.DefaultSetting = "(getdate())"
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
            
            ' The table is kept as BaseSchema, which Schema returns. Column indexes 0 to 6 follow
            ' the Add order above, and the Column accessors depend on that order.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ModuloDisciplina", schema)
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
    ''' Column names as shared strings, used as keys by the properties below.
    ''' </summary>
    Public Structure Columns
        
        ''' <summary>
        ''' A Visual Basic structure must have at least one instance member. This field fills that
        ''' rule and holds no data.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_ModuloDisciplina As string = "PK_ModuloDisciplina"
        Public Shared Fk_ModuloCurricular As string = "FK_ModuloCurricular"
        Public Shared Fk_MatrizCurricular As string = "FK_MatrizCurricular"
        Public Shared CreatedOn As string = "CreatedOn"
        Public Shared CreatedBy As string = "CreatedBy"
        Public Shared ModifiedOn As string = "ModifiedOn"
        Public Shared ModifiedBy As string = "ModifiedBy"
    End Structure
#End Region
    
#Region "Properties"
    
    <XmlAttribute("Pk_ModuloDisciplina")> 
    Public Property Pk_ModuloDisciplina As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ModuloDisciplina)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ModuloDisciplina, value)
        End Set
    End Property
     
    <XmlAttribute("Fk_ModuloCurricular")> 
    Public Property Fk_ModuloCurricular As Integer
        Get
            ' A null column is returned as 0. Callers that must tell null from a real 0 have to
            ' check Fk_ModuloCurricularHasValue.
            dim resultValue as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
            If resultValue Is Nothing Then return 0
            Return resultValue.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ModuloCurricular, value)
        End Set
    End Property
    
	''' <summary>
	''' Excluded from XML serialization, so only the plain value is written as an attribute.
	''' </summary>
	<XmlIgnore()>
    Public Property Fk_ModuloCurricularHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ModuloCurricular) Is Nothing Then return false
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' Setting False stores Nothing. Setting True stores 0 only when the column is null and
            ' leaves an existing value alone, so a stored 7 stays 7.
            dim resultValue as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
            If value = false Then
                SetColumnValue(Columns.Fk_ModuloCurricular, Nothing)
                     
            Elseif value = true And resultValue Is Nothing Then
               SetColumnValue(Columns.Fk_ModuloCurricular, 0)
                     
            End If
        End Set
    End Property
     
    <XmlAttribute("Fk_MatrizCurricular")> 
    Public Property Fk_MatrizCurricular As Integer
        Get
            ' Same rule as Fk_ModuloCurricular: null reads as 0.
            dim resultValue as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
            If resultValue Is Nothing Then return 0
            Return resultValue.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatrizCurricular, value)
        End Set
    End Property
    
	<XmlIgnore()>
    Public Property Fk_MatrizCurricularHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular) Is Nothing Then return false
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' False clears the key. True fills a null key with 0 and keeps any existing key.
            dim resultValue as System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
            If value = false Then
                SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
                     
            Elseif value = true And resultValue Is Nothing Then
               SetColumnValue(Columns.Fk_MatrizCurricular, 0)
                     
            End If
        End Set
    End Property
     
    <XmlAttribute("CreatedOn")> 
    Public Property CreatedOn As DateTime
        Get
            dim resultValue as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            ' A null CreatedOn is returned as the fixed DateTime built on this line rather than as
            ' Nothing. Only CreatedOnHasValue shows that the column is empty.
            If resultValue Is Nothing Then return new DateTime(1900,1,1)
            Return resultValue.Value
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    
	<XmlIgnore()>
    Public Property CreatedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then return false
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null column stores that same fixed DateTime, so the getter's
            ' result does not change. Setting False clears the column.
            dim resultValue as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If value = false Then
                SetColumnValue(Columns.CreatedOn, Nothing)
                     
            Elseif value = true And resultValue Is Nothing Then
               SetColumnValue(Columns.CreatedOn, new DateTime(1900,1,1))
                     
            End If
        End Set
    End Property
     
    <XmlAttribute("CreatedBy")> 
    Public Property CreatedBy As String
        Get
            ' String columns need no HasValue pair, because a null column comes back as Nothing.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
     
    <XmlAttribute("ModifiedOn")> 
    Public Property ModifiedOn As DateTime
        Get
            ' Null reads as the same fixed DateTime that CreatedOn uses.
            dim resultValue as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If resultValue Is Nothing Then return new DateTime(1900,1,1)
            Return resultValue.Value
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    
	<XmlIgnore()>
    Public Property ModifiedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then return false
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' False stores Nothing. True fills a null column with the fixed DateTime and keeps any
            ' date already set.
            dim resultValue as System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If value = false Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
                     
            Elseif value = true And resultValue Is Nothing Then
               SetColumnValue(Columns.ModifiedOn, new DateTime(1900,1,1))
                     
            End If
        End Set
    End Property
     
    <XmlAttribute("ModifiedBy")> 
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property
    
#End Region
    
    
#Region "ForeignKey Properties"
    
    ''' <summary>
    ''' The parent is fetched anew on every read, using Fk_MatrizCurricular, so a null key is passed
    ''' as 0. Nothing is cached on this object.
    ''' </summary>
    Public Property MatrizCurricular() As MatrizCurricular
        Get
            Return MatrizCurricular.FetchByID(Me.Fk_MatrizCurricular)
        End Get
        Set(ByVal value As MatrizCurricular)
            ' Only the parent's key is copied into the column. The value must not be Nothing,
            ' because its Pk_MatrizCurricular is read.
            SetColumnValue("FK_MatrizCurricular", value.Pk_MatrizCurricular)
        End Set
    End Property
    
    Public Property ModuloCurricular() As ModuloCurricular
        Get
            ' The parent is fetched on each read through Fk_ModuloCurricular, so a null key is
            ' passed as 0.
            Return ModuloCurricular.FetchByID(Me.Fk_ModuloCurricular)
        End Get
        Set(ByVal value As ModuloCurricular)
            ' Stores only the parent's key. The value must not be Nothing.
            SetColumnValue("FK_ModuloCurricular", value.Pk_ModuloCurricular)
        End Set
    End Property
    
#End Region
    
    
#Region "Shared Helper Methods "
    
    ''' <summary>
    ''' Saves a new row from the arguments. Because every parameter is a plain value, a foreign key
    ''' passed as 0 is stored as 0 and not as null. CreatedOn and ModifiedOn are always written with
    ''' the given dates.
    ''' </summary>
    Public Shared Sub Insert(
	varFk_ModuloCurricular As Integer,
	varFk_MatrizCurricular As Integer,
	varCreatedOn As DateTime,
	varCreatedBy As String,
	varModifiedOn As DateTime,
	varModifiedBy As String) 
        
        Dim item As new ModuloDisciplina()
        
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        
        item.Fk_MatrizCurricular = varFk_MatrizCurricular
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        ' The name comes from the web request user when there is a request, and from the thread
        ' principal otherwise.
        if System.Web.HttpContext.Current isnot nothing then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    ''' <summary>
    ''' Writes all six data columns of the row with key varPk_ModuloDisciplina without loading it
    ''' first. A foreign key that is null in the database becomes whatever integer is passed, for
    ''' example 0.
    ''' </summary>
    Public Shared Sub Update(
	varPk_ModuloDisciplina As Integer,
	varFk_ModuloCurricular As Integer,
	varFk_MatrizCurricular As Integer,
	varCreatedOn As DateTime,
	varCreatedBy As String,
	varModifiedOn As DateTime,
	varModifiedBy As String) 
    
        Dim item As new ModuloDisciplina()
        
        item.Pk_ModuloDisciplina = varPk_ModuloDisciplina
        
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        
        item.Fk_MatrizCurricular = varFk_MatrizCurricular
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        ' Clearing IsNew turns the following Save into an update of the existing key instead of an
        ' insert.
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
    ''' Index 0 is the first column added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ModuloDisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_ModuloCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 3 follows the two foreign keys in the Add order.
    ''' </summary>
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            ' Index 6 is the last column added, ModifiedBy.
            Return Schema.Columns(6)
        End Get
    End Property
    
#End Region
	
End Class
End Namespace
