' Maps rows of the D_TotalTurmasMISI table to TotalTurmasMISI objects built on SubSonic's
' ActiveRecord. Each constructor first builds the ten-column schema once and registers it with the
' SubSonicProvider, then marks a new record or loads one by key or column value. Typed properties
' go through the Columns names to read and write values. Every column is non-nullable, and
' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary columns here that the shared Insert
' and Update helpers take as arguments before saving under the current user's name.
Imports Model, System.Transactions, System.Web.HttpContext
Imports GalmelioMais.Core, GalmelioMais.Core.Ext
Imports SubSonic
Imports System.Xml.Serialization
Namespace DAL

''' <summary>
''' ActiveRecord class for the D_TotalTurmasMISI table.
''' </summary>

<Serializable()> _
Partial Public Class TotalTurmasMISI
    Inherits ActiveRecord(Of TotalTurmasMISI)
   
#Region ".ctors and Default Settings"
   
    ''' <summary>
    ''' Builds the schema and marks the record new without calling InitSetDefaults. Unlike the key
    ''' and column constructors, no defaults are applied before fields are assigned.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        Me.MarkNew()
    End Sub
    
    
    ''' <summary>
    ''' With False, no default step runs; with True, ForceDefaults is used. Either way the record
    ''' ends up marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        Me.MarkNew()
    End Sub
    
   
    ''' <summary>
    ''' This is the default step used only by the key and column constructors, before a row is
    ''' loaded.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    
    ''' <summary>
    ''' Defaults first, then LoadByKey, so values from the matching row replace the defaults. The
    ''' record is not marked new.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Selects the row by a column value, e.g. ("AnoLectivo", 2) loads a row whose AnoLectivo is 2.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Called first by every constructor. The guard in GetTableSchema stops repeated calls from
    ''' rebuilding the table.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region
   
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so CreateQuery works before any instance exists.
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
        ' The build and provider registration run once per type; later calls skip straight past
        ' the guard.
        If Not IsSchemaInitialized Then
        'Schema declaration
        
            Dim schema As New TableSchema.Table("D_TotalTurmasMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPkTotalTurmasMISI As New TableSchema.TableColumn(schema)
            ' This is the auto-increment primary key, so Insert never takes or sets
            ' Pk_TotalTurmasMISI.
            colvarPkTotalTurmasMISI.ColumnName = "PK_TotalTurmasMISI"
            colvarPkTotalTurmasMISI.DataType = DbType.Int32
            colvarPkTotalTurmasMISI.MaxLength = 0
            colvarPkTotalTurmasMISI.AutoIncrement = True
            colvarPkTotalTurmasMISI.IsNullable = False
            colvarPkTotalTurmasMISI.IsPrimaryKey = True
            colvarPkTotalTurmasMISI.IsForeignKey = False
            colvarPkTotalTurmasMISI.IsReadOnly = False
            schema.Columns.Add(colvarPkTotalTurmasMISI)
            
            Dim colvarFkEscola As New TableSchema.TableColumn(schema)
            ' Declared as a plain non-null integer with IsForeignKey False, so the schema records
            ' no relation for Fk_Escola.
            colvarFkEscola.ColumnName = "Fk_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = False
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schema.Columns.Add(colvarFkEscola)
            
            Dim colvarAnoLectivo As New TableSchema.TableColumn(schema)
            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.Int32
            colvarAnoLectivo.MaxLength = 0
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = False
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLectivo)
            
            Dim colvarEnsinoBasico As New TableSchema.TableColumn(schema)
            ' EnsinoBasico, EnsinoSecundario and EnsinoRecorrente are three independent non-null
            ' integers. The schema neither limits nor relates their values.
            colvarEnsinoBasico.ColumnName = "EnsinoBasico"
            colvarEnsinoBasico.DataType = DbType.Int32
            colvarEnsinoBasico.MaxLength = 0
            colvarEnsinoBasico.AutoIncrement = False
            colvarEnsinoBasico.IsNullable = False
            colvarEnsinoBasico.IsPrimaryKey = False
            colvarEnsinoBasico.IsForeignKey = False
            colvarEnsinoBasico.IsReadOnly = False
            schema.Columns.Add(colvarEnsinoBasico)
            
            Dim colvarEnsinoSecundario As New TableSchema.TableColumn(schema)
            colvarEnsinoSecundario.ColumnName = "EnsinoSecundario"
            colvarEnsinoSecundario.DataType = DbType.Int32
            colvarEnsinoSecundario.MaxLength = 0
            colvarEnsinoSecundario.AutoIncrement = False
            colvarEnsinoSecundario.IsNullable = False
            colvarEnsinoSecundario.IsPrimaryKey = False
            colvarEnsinoSecundario.IsForeignKey = False
            colvarEnsinoSecundario.IsReadOnly = False
            schema.Columns.Add(colvarEnsinoSecundario)
            
            Dim colvarEnsinoRecorrente As New TableSchema.TableColumn(schema)
            colvarEnsinoRecorrente.ColumnName = "EnsinoRecorrente"
            colvarEnsinoRecorrente.DataType = DbType.Int32
            colvarEnsinoRecorrente.MaxLength = 0
            colvarEnsinoRecorrente.AutoIncrement = False
            colvarEnsinoRecorrente.IsNullable = False
            colvarEnsinoRecorrente.IsPrimaryKey = False
            colvarEnsinoRecorrente.IsForeignKey = False
            colvarEnsinoRecorrente.IsReadOnly = False
            schema.Columns.Add(colvarEnsinoRecorrente)
            
            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            ' CreatedOn through ModifiedBy are ordinary non-null columns. Insert and Update write
            ' them from their arguments, like any other field.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = False
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' With MaxLength -1, the schema sets no positive length limit on CreatedBy. The same
            ' holds for ModifiedBy.
            colvarCreatedBy.MaxLength = -1
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = False
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = False
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = -1
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = False
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)
            
            ' BaseSchema is assigned before the provider registration, so Schema already returns
            ' the table when AddSchema runs.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_TotalTurmasMISI",schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Returns a query over the whole D_TotalTurmasMISI table, building the schema first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
#End Region    
    
#Region "Props"
  
    <XmlAttribute("Pk_TotalTurmasMISI")> _
    Public Property Pk_TotalTurmasMISI() As Integer
        Get
            ' Read as a plain Integer. Update callers supply this value to choose the row.
            Return GetColumnValue(Of Integer)(Columns.Pk_TotalTurmasMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_TotalTurmasMISI, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' Every column is non-nullable, so these properties read plain Integer, DateTime and
            ' String values without a HasValue companion.
            Return GetColumnValue(Of Integer)(Columns.Fk_Escola)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
  
    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.AnoLectivo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property
  
    <XmlAttribute("EnsinoBasico")> _
    Public Property EnsinoBasico() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.EnsinoBasico)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.EnsinoBasico, value)
        End Set
    End Property
  
    <XmlAttribute("EnsinoSecundario")> _
    Public Property EnsinoSecundario() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.EnsinoSecundario)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.EnsinoSecundario, value)
        End Set
    End Property
  
    <XmlAttribute("EnsinoRecorrente")> _
    Public Property EnsinoRecorrente() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.EnsinoRecorrente)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.EnsinoRecorrente, value)
        End Set
    End Property
  
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' The DateTime is read directly, with no Nullable wrapper, since the column cannot be
            ' NULL.
            Return GetColumnValue(Of DateTime)(Columns.CreatedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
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
            Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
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

#Region "Columns Struct"
    ''' <summary>
    ''' Each field holds the exact column name used by GetColumnValue and SetColumnValue. For
    ''' example, Pk_TotalTurmasMISI maps to PK_TotalTurmasMISI with an upper-case PK, so any edit
    ''' must keep the two spellings aligned.
    ''' </summary>
    Public Structure Columns
        
        Shared Pk_TotalTurmasMISI As String = "PK_TotalTurmasMISI"
        Shared Fk_Escola As String = "Fk_Escola"
        Shared AnoLectivo As String = "AnoLectivo"
        Shared EnsinoBasico As String = "EnsinoBasico"
        Shared EnsinoSecundario As String = "EnsinoSecundario"
        Shared EnsinoRecorrente As String = "EnsinoRecorrente"
        Shared CreatedOn As String = "CreatedOn"
        Shared CreatedBy As String = "CreatedBy"
        Shared ModifiedOn As String = "ModifiedOn"
        Shared ModifiedBy As String = "ModifiedBy"
        Dim x As Integer
    End Structure
#End Region    
    
#Region "Typed Methods"

    
    ''' <summary>
    ''' Built through the parameterless constructor, so no defaults are applied and the nine
    ''' arguments are the record's only values. The caller sets the Created and Modified fields;
    ''' Save only receives the resolved user name.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer,varAnoLectivo As Integer,varEnsinoBasico As Integer,varEnsinoSecundario As Integer,varEnsinoRecorrente As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
	    Dim item As New TotalTurmasMISI()
        
		item.Fk_Escola = varFk_Escola
        
		item.AnoLectivo = varAnoLectivo
        
		item.EnsinoBasico = varEnsinoBasico
        
		item.EnsinoSecundario = varEnsinoSecundario
        
		item.EnsinoRecorrente = varEnsinoRecorrente
        
		item.CreatedOn = varCreatedOn
        
		item.CreatedBy = varCreatedBy
        
		item.ModifiedOn = varModifiedOn
        
		item.ModifiedBy = varModifiedBy
        
        ' Uses the web request's user name when an HttpContext exists, else the thread principal's
        ' name.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
   
    ''' <summary>
    ''' MarkOld and IsLoaded stand in for loading the row, so the blank record is treated as
    ''' existing and Save updates the row with key varPk_TotalTurmasMISI. All nine columns are
    ''' overwritten, including CreatedOn and CreatedBy.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_TotalTurmasMISI As Integer,varFk_Escola As Integer,varAnoLectivo As Integer,varEnsinoBasico As Integer,varEnsinoSecundario As Integer,varEnsinoRecorrente As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
	    Dim item As New TotalTurmasMISI()
	    
		item.MarkOld()
		item.IsLoaded = True
		
		' The key is assigned after the record is marked old, so it names the row to update rather
		' than being inserted.
		item.Pk_TotalTurmasMISI = varPk_TotalTurmasMISI
		
		item.Fk_Escola = varFk_Escola
		
		item.AnoLectivo = varAnoLectivo
		
		item.EnsinoBasico = varEnsinoBasico
		
		item.EnsinoSecundario = varEnsinoSecundario
		
		item.EnsinoRecorrente = varEnsinoRecorrente
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
        ' Same user-name choice as Insert: the web request first, the thread principal otherwise.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
    
End Class

End Namespace
