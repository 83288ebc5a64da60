' Maps rows of the C_AreaFormacao table to AreaFormacao objects, and AreaFormacaoCollection serves
' as their typed list. Every constructor and the Schema property first run SetSQLProps. That call
' builds the column schema once and registers it with the SubSonicProvider data provider, so later
' queries and column lookups can find the table. Typed properties read and write values through
' the database column names held in Columns. The shared Insert and Update methods fill a new
' object and save it under the current user's name. CursoRecords and SistemaEnsino follow foreign
' keys to related tables with a fresh query on each call.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the AreaFormacao class.
''' </summary>
Public Partial Class AreaFormacaoCollection
	Inherits ActiveList(Of AreaFormacao, AreaFormacaoCollection)

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_AreaFormacao table.
''' </summary>
<Serializable()> _
Public Partial Class AreaFormacao
	Inherits ActiveRecord(Of AreaFormacao)
#Region "Default Settings"

	''' <summary>
	''' Builds an empty record in a fixed order: schema, then defaults, then MarkNew. The next Save
	''' therefore inserts a row rather than updating one.
	''' </summary>
	Public Sub New()
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub

	''' <summary>
	''' With False, neither SetDefaults nor ForceDefaults runs, so columns start with no defaults
	''' applied. With True, ForceDefaults takes the place of the SetDefaults step that the
	''' parameterless constructor uses.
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
	''' Loads an existing row by primary key. SetSQLProps runs first so the schema exists before the
	''' load needs it.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub

	''' <summary>
	''' Loads the row whose named column equals columnValue. columnName is a database column name
	''' such as those held in Columns.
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
			' BaseSchema stays Nothing until GetTableSchema has run once, so the first read of
			' Schema builds it.
			If BaseSchema Is Nothing Then
				SetSQLProps()
			End If
			Return BaseSchema
		End Get
	End Property

	Private Shared Sub GetTableSchema() 
		' The schema is built and registered only once. Later calls see IsSchemaInitialized and do
		' nothing.
		If Not IsSchemaInitialized Then 
			'Schema declaration
			Dim schema As New TableSchema.Table("C_AreaFormacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkAreaFormacao As New TableSchema.TableColumn(schema)
			colvarPkAreaFormacao.ColumnName = "PK_AreaFormacao"
			colvarPkAreaFormacao.DataType = DbType.Int32
			colvarPkAreaFormacao.MaxLength = 0
			' The database generates the key, which is why Insert never assigns Pk_AreaFormacao.
			colvarPkAreaFormacao.AutoIncrement = True
			colvarPkAreaFormacao.IsNullable = False
			colvarPkAreaFormacao.IsPrimaryKey = True
			colvarPkAreaFormacao.IsForeignKey = False
			colvarPkAreaFormacao.IsReadOnly = False
			
				
			' The order of the Columns.Add calls fixes the indexes 0 to 3 that the Column
			' properties further down read. Adding or reordering columns here means updating those
			' properties too.
			schema.Columns.Add(colvarPkAreaFormacao)
			
			Dim colvarFkSistemaEnsino As New TableSchema.TableColumn(schema)
			colvarFkSistemaEnsino.ColumnName = "FK_SistemaEnsino"
			colvarFkSistemaEnsino.DataType = DbType.Int32
			colvarFkSistemaEnsino.MaxLength = 0
			colvarFkSistemaEnsino.AutoIncrement = False
			' FK_SistemaEnsino may be null and points to C_SistemaEnsino. The typed property maps
			' null to 0, so Fk_SistemaEnsinoHasValue is the way to tell the two apart.
			colvarFkSistemaEnsino.IsNullable = True
			colvarFkSistemaEnsino.IsPrimaryKey = False
			colvarFkSistemaEnsino.IsForeignKey = True
			colvarFkSistemaEnsino.IsReadOnly = False
			
			colvarFkSistemaEnsino.ForeignKeyTableName = "C_SistemaEnsino"
			schema.Columns.Add(colvarFkSistemaEnsino)
			
			Dim colvarDesignacao As New TableSchema.TableColumn(schema)
			colvarDesignacao.ColumnName = "Designacao"
			' Designacao is a required single-byte string of up to 250 characters. CodigoME below
			' is a nullable Unicode string of up to 50.
			colvarDesignacao.DataType = DbType.AnsiString
			colvarDesignacao.MaxLength = 250
			colvarDesignacao.AutoIncrement = False
			colvarDesignacao.IsNullable = False
			colvarDesignacao.IsPrimaryKey = False
			colvarDesignacao.IsForeignKey = False
			colvarDesignacao.IsReadOnly = False
			
				
			schema.Columns.Add(colvarDesignacao)
			
			Dim colvarCodigoME As New TableSchema.TableColumn(schema)
			colvarCodigoME.ColumnName = "CodigoME"
			colvarCodigoME.DataType = DbType.String
			colvarCodigoME.MaxLength = 50
			colvarCodigoME.AutoIncrement = False
			colvarCodigoME.IsNullable = True
			colvarCodigoME.IsPrimaryKey = False
			colvarCodigoME.IsForeignKey = False
			colvarCodigoME.IsReadOnly = False
			
				
			schema.Columns.Add(colvarCodigoME)
			
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("C_AreaFormacao",schema)
		End If
	End Sub
	
	''' <summary>
	''' Starts a query over C_AreaFormacao; reading Schema makes sure the schema exists first.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
	#End Region	
#Region "Props"
	  	
	<XmlAttribute("Pk_AreaFormacao")> _
	Public Property Pk_AreaFormacao() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_AreaFormacao)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Pk_AreaFormacao, value)
		End Set
	End Property
	  
	<XmlAttribute("Fk_SistemaEnsino")> _
	Public Property Fk_SistemaEnsino() As Integer
		Get
			Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_SistemaEnsino)
			' A null column comes back as Nothing, and returning Nothing from an Integer property
			' yields 0. A null key and a key of 0 therefore read the same.
			If columnValue Is Nothing Then
				Return Nothing
			Else
				Return columnValue.Value
			End If
		End Get
		Set(ByVal value As Integer)
			' Always stores an integer, so this setter cannot clear the column; setting
			' Fk_SistemaEnsinoHasValue to False does that.
			SetColumnValue(Columns.Fk_SistemaEnsino, value)
		End Set
	End Property
	
	<XmlIgnore()> _
	Public Property Fk_SistemaEnsinoHasValue() As Boolean
		Get
			Return (GetColumnValue(Of Integer?)(Columns.Fk_SistemaEnsino) IsNot Nothing)
		End Get
		Set(ByVal value As Boolean)
			' False writes null. True writes 0 only when the column is null and leaves any present
			' value alone: a value of 7 stays 7, while null becomes 0.
			Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_SistemaEnsino)
			If value = False Then
				SetColumnValue(Columns.Fk_SistemaEnsino, Nothing)
			ElseIf value = True AndAlso currentValue Is Nothing Then
				SetColumnValue(Columns.Fk_SistemaEnsino, 0)
			End If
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
	  
	<XmlAttribute("CodigoME")> _
	Public Property CodigoME() As String
		Get
			Return GetColumnValue(Of String)(Columns.CodigoME)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.CodigoME, value)
		End Set
	End Property
	  
#End Region
	
	
	#Region "PrimaryKey Methods"
	
	''' <summary>
	''' Returns the Curso records related to this AreaFormacao
	''' </summary>
	Public Function CursoRecords() As CursoCollection
		' Runs a new query on each call and loads every Curso row whose Fk_AreaFormacao equals
		' this record's key.
		Return New CursoCollection().Where(Curso.Columns.Fk_AreaFormacao, Pk_AreaFormacao).Load()
	End Function
	
	#End Region

	
	#Region "ForeignKey Properties"
	
	''' <summary>
	''' Returns a SistemaEnsino ActiveRecord object related to this AreaFormacao
	''' </summary>
	Public Property SistemaEnsino() As SistemaEnsino
		Get
			' Fetches the related row by key on each read. A null foreign key reads as 0, and 0 is
			' then the key looked up.
			Return SistemaEnsino.FetchByID(Me.Fk_SistemaEnsino)
		End Get
		Set(ByVal value As SistemaEnsino)
			' Writes the related record's key through the literal column name, the same string
			' held in Columns.Fk_SistemaEnsino.
			Me.SetColumnValue("FK_SistemaEnsino", value.Pk_SistemaEnsino)
		End Set
	End Property	
	
	#End Region
	
	
	
	#Region "Typed Columns"
	
	    
		
		Public Shared Sub Insert(ByVal varFk_SistemaEnsino As Integer,varDesignacao As String,varCodigoME As String)
		    Dim item As New AreaFormacao()
		    
		    	' Fk_SistemaEnsino is assigned on every call, so rows inserted here never leave
		    	' that column null.
		    	item.Fk_SistemaEnsino = varFk_SistemaEnsino
			 		    item.Designacao = varDesignacao
			 		    item.CodigoME = varCodigoME
	    	   		
	    	' Inside a web request, the request user's name goes to Save; otherwise the current
	    	' thread principal's name is used.
	    	If (System.Web.HttpContext.Current IsNot Nothing) Then
			    	item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    	Else
	    	   item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		    
		End Sub
		
	
	    
		
		Public Shared Sub Update(ByVal varPk_AreaFormacao As Integer,varFk_SistemaEnsino As Integer,varDesignacao As String,varCodigoME As String)
		    Dim item As New AreaFormacao()
			
			item.Pk_AreaFormacao = varPk_AreaFormacao
			
			item.Fk_SistemaEnsino = varFk_SistemaEnsino
				
			item.Designacao = varDesignacao
				
			item.CodigoME = varCodigoME
				
	    	' The object is built fresh rather than loaded. Setting IsNew to False makes Save
	    	' treat it as an existing row identified by Pk_AreaFormacao. Every column is written
	    	' from the arguments, so a column cannot be left unchanged, and Fk_SistemaEnsino
	    	' cannot be set to null through this method.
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
        ''' Values are database column names, which can differ in case from the property names, as
        ''' PK_AreaFormacao does from Pk_AreaFormacao.
        ''' </summary>
        Public Shared Pk_AreaFormacao As String = "PK_AreaFormacao"
	 	  Public Shared Fk_SistemaEnsino As String = "FK_SistemaEnsino"
	 	  Public Shared Designacao As String = "Designacao"
	 	  Public Shared CodigoME As String = "CodigoME"
	 	  
	End Structure
	
    #End Region
    #Region "Columns"
    
    Public Shared ReadOnly Property Pk_AreaFormacaoColumn() As TableSchema.TableColumn
      Get
          ' Index 0 is the first column added in GetTableSchema; the indexes of the properties
          ' below follow the same order.
          Return Schema.Columns(0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Fk_SistemaEnsinoColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(1)
      End Get
    End Property
    
    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(2)
      End Get
    End Property
    
    Public Shared ReadOnly Property CodigoMEColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(3)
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
    ''' Saves only this record; nothing related is saved along with it.
    ''' </summary>
    Public Sub DeepSave()
        Save()
       	
    End Sub
    #End Region
	
End Class
End Namespace
