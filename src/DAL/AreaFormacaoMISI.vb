' Maps rows of the C_AreaFormacaoMISI table to AreaFormacaoMISI objects, and
' AreaFormacaoMISICollection serves as their typed list. Constructors and the Schema property call
' SetSQLProps first. That call builds the three-column schema once and registers it with the
' SubSonicProvider data provider. Typed properties read and write values through the column names
' in Columns. The shared Insert and Update methods fill a new object and save it under the current
' user's name. CursoRecords queries the Curso rows that point back to a record.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the AreaFormacaoMISI class.
''' </summary>
Public Partial Class AreaFormacaoMISICollection
	Inherits ActiveList(Of AreaFormacaoMISI, AreaFormacaoMISICollection)

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_AreaFormacaoMISI table.
''' </summary>
<Serializable()> _
Public Partial Class AreaFormacaoMISI
	Inherits ActiveRecord(Of AreaFormacaoMISI)
#Region "Default Settings"

	''' <summary>
	''' Schema first, then defaults, then MarkNew, so the next Save inserts rather than updates.
	''' </summary>
	Public Sub New()
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub

	''' <summary>
	''' With False, no defaults are applied at all. With True, ForceDefaults replaces the
	''' SetDefaults step.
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
	''' Loads an existing row by primary key once the schema is in place.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub

	''' <summary>
	''' columnName is a database column name, such as those held in Columns.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByParam(columnName, columnValue)
	End Sub
	
	Protected Shared Sub SetSQLProps()
		GetTableSchema()
	End Sub	
	
	#End Region
#Region "Schema Accessor"
	Public Shared ReadOnly Property Schema() As TableSchema.Table
		Get
			' BaseSchema is Nothing until the first schema build, so the first read triggers it.
			If BaseSchema Is Nothing Then
				SetSQLProps()
			End If
			Return BaseSchema
		End Get
	End Property

	Private Shared Sub GetTableSchema() 
		' Runs the build only once; later calls find the schema already initialized and return.
		If Not IsSchemaInitialized Then 
			'Schema declaration
			Dim schema As New TableSchema.Table("C_AreaFormacaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkAreaFormacaoMISI As New TableSchema.TableColumn(schema)
			colvarPkAreaFormacaoMISI.ColumnName = "PK_AreaFormacaoMISI"
			colvarPkAreaFormacaoMISI.DataType = DbType.Int32
			colvarPkAreaFormacaoMISI.MaxLength = 0
			' The database generates this key, so Insert takes no key argument.
			colvarPkAreaFormacaoMISI.AutoIncrement = True
			colvarPkAreaFormacaoMISI.IsNullable = False
			colvarPkAreaFormacaoMISI.IsPrimaryKey = True
			colvarPkAreaFormacaoMISI.IsForeignKey = False
			colvarPkAreaFormacaoMISI.IsReadOnly = False
			
				
			' Columns are added in the order 0, 1, 2, and the Column properties below depend on
			' those indexes.
			schema.Columns.Add(colvarPkAreaFormacaoMISI)
			
			Dim colvarCodigoMisi As New TableSchema.TableColumn(schema)
			colvarCodigoMisi.ColumnName = "CodigoMisi"
			colvarCodigoMisi.DataType = DbType.Int32
			colvarCodigoMisi.MaxLength = 0
			colvarCodigoMisi.AutoIncrement = False
			' CodigoMisi is a required integer kept apart from the generated key, so its typed
			' property has no HasValue companion.
			colvarCodigoMisi.IsNullable = False
			colvarCodigoMisi.IsPrimaryKey = False
			colvarCodigoMisi.IsForeignKey = False
			colvarCodigoMisi.IsReadOnly = False
			
				
			schema.Columns.Add(colvarCodigoMisi)
			
			Dim colvarDesignacao As New TableSchema.TableColumn(schema)
			colvarDesignacao.ColumnName = "Designacao"
			colvarDesignacao.DataType = DbType.AnsiString
			colvarDesignacao.MaxLength = 100
			colvarDesignacao.AutoIncrement = False
			' Designacao here is nullable and limited to 100 single-byte characters.
			colvarDesignacao.IsNullable = True
			colvarDesignacao.IsPrimaryKey = False
			colvarDesignacao.IsForeignKey = False
			colvarDesignacao.IsReadOnly = False
			
				
			schema.Columns.Add(colvarDesignacao)
			
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("C_AreaFormacaoMISI",schema)
		End If
	End Sub
	
	''' <summary>
	''' Reading Schema ensures the schema exists before the query is built on it.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
	#End Region	
#Region "Props"
	  	
	<XmlAttribute("Pk_AreaFormacaoMISI")> _
	Public Property Pk_AreaFormacaoMISI() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_AreaFormacaoMISI)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Pk_AreaFormacaoMISI, value)
		End Set
	End Property
	  
	<XmlAttribute("CodigoMisi")> _
	Public Property CodigoMisi() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.CodigoMisi)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.CodigoMisi, value)
		End Set
	End Property
	  
	<XmlAttribute("Designacao")> _
	Public Property Designacao() As String
		Get
			Return GetColumnValue(Of String)(Columns.Designacao)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Designacao, value)
		End Set
	End Property
	  
#End Region
	
	
	#Region "PrimaryKey Methods"
	
	''' <summary>
	''' Returns the Curso records related to this AreaFormacaoMISI
	''' </summary>
	Public Function CursoRecords() As CursoCollection
		' Runs a new query on each call and loads every Curso row whose Fk_AreaFormacaoMisi equals
		' this record's key.
		Return New CursoCollection().Where(Curso.Columns.Fk_AreaFormacaoMisi, Pk_AreaFormacaoMISI).Load()
	End Function
	
	#End Region

	
	#Region "ForeignKey Properties"
	
	#End Region
	
	
	
	#Region "Typed Columns"
	
	    
		
		Public Shared Sub Insert(ByVal varCodigoMisi As Integer,varDesignacao As String)
		    Dim item As New AreaFormacaoMISI()
		    
			 		    ' Both non-key columns are assigned on every call; the key comes from the
			 		    ' database on save.
			 		    item.CodigoMisi = varCodigoMisi
			 		    item.Designacao = varDesignacao
	    	   		
	    	' The request user's name goes to Save when there is a web request; otherwise the
	    	' thread principal's name is used.
	    	If (System.Web.HttpContext.Current IsNot Nothing) Then
			    	item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    	Else
	    	   item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		    
		End Sub
		
	
	    
		
		Public Shared Sub Update(ByVal varPk_AreaFormacaoMISI As Integer,varCodigoMisi As Integer,varDesignacao As String)
		    Dim item As New AreaFormacaoMISI()
			
			item.Pk_AreaFormacaoMISI = varPk_AreaFormacaoMISI
			
			item.CodigoMisi = varCodigoMisi
				
			item.Designacao = varDesignacao
				
	    	' The object is built fresh rather than loaded. With IsNew False, Save writes it as
	    	' the existing row with the given key, overwriting both non-key columns with the
	    	' arguments.
	    	item.IsNew = false
			
			If (System.Web.HttpContext.Current IsNot Nothing) Then
			    	item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    	Else
	    	   item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
			   
		End Sub
	
	#End Region

    #Region "Columns Struct"
    Public Structure Columns
        
        Public x As Integer
        
        ''' <summary>
        ''' Values are database column names; PK_AreaFormacaoMISI differs in case from the property
        ''' name Pk_AreaFormacaoMISI.
        ''' </summary>
        Public Shared Pk_AreaFormacaoMISI As String = "PK_AreaFormacaoMISI"
	 	  Public Shared CodigoMisi As String = "CodigoMisi"
	 	  Public Shared Designacao As String = "Designacao"
	 	  
	End Structure
	
    #End Region
    #Region "Columns"
    
    Public Shared ReadOnly Property Pk_AreaFormacaoMISIColumn() As TableSchema.TableColumn
      Get
          ' Index 0 matches the first column added in GetTableSchema.
          Return Schema.Columns(0)
      End Get
    End Property
    
    Public Shared ReadOnly Property CodigoMisiColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(1)
      End Get
    End Property
    
    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(2)
      End Get
    End Property
    
    #End Region	
	
	#Region "Source"
	
	#End Region
	
	#Region "Aggregate Props"
	#End Region

    #Region "Deep Save"
    Public Sub SetPKValues()
		
    End Sub
    ''' <summary>
    ''' Saves only this record.
    ''' </summary>
    Public Sub DeepSave()
        Save()
       	
    End Sub
    #End Region
	
End Class
End Namespace
