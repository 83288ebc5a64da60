' Maps rows of the D_ArquivoIdentificacao table to ArquivoIdentificacao objects, and
' ArquivoIdentificacaoCollection serves as their typed list. Constructors and the Schema property
' call SetSQLProps first. That call builds the four-column schema a single time and registers it
' with the SubSonicProvider data provider under the table name. Properties read and write values
' through the database column names in Columns; a HasValue companion lets callers tell a null
' ID_Arquivo_Dordazo from zero. The shared Insert and Update methods fill a new object and save it
' under the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ArquivoIdentificacao class.
''' </summary>
Public Partial Class ArquivoIdentificacaoCollection
	Inherits ActiveList(Of ArquivoIdentificacao, ArquivoIdentificacaoCollection)

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_ArquivoIdentificacao table.
''' </summary>
<Serializable()> _
Public Partial Class ArquivoIdentificacao
	Inherits ActiveRecord(Of ArquivoIdentificacao)
#Region "Default Settings"

	''' <summary>
	''' Builds an unsaved record: schema, then defaults, then MarkNew so the next Save performs an
	''' insert.
	''' </summary>
	Public Sub New()
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub

	''' <summary>
	''' When useDatabaseDefaults is False, no defaults step runs. When it is True, ForceDefaults is
	''' used in place of SetDefaults.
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
	''' Loads the row with the given primary key; the schema is prepared first so the load can use
	''' it.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub

	''' <summary>
	''' Loads by an arbitrary column; columnName should be a database column name, for example
	''' ID_Arquivo_Dordazo rather than the property spelling.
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
			' BaseSchema is Nothing until the first build, so reading Schema is enough to set
			' everything up.
			If BaseSchema Is Nothing Then
				SetSQLProps()
			End If
			Return BaseSchema
		End Get
	End Property

	Private Shared Sub GetTableSchema() 
		' Guards the build so that the table is described and registered only once.
		If Not IsSchemaInitialized Then 
			'Schema declaration
			Dim schema As New TableSchema.Table("D_ArquivoIdentificacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkArquivoIdentificacao As New TableSchema.TableColumn(schema)
			colvarPkArquivoIdentificacao.ColumnName = "PK_ArquivoIdentificacao"
			colvarPkArquivoIdentificacao.DataType = DbType.Int32
			colvarPkArquivoIdentificacao.MaxLength = 0
			' The key is generated by the database, so Insert has no key parameter and Update
			' needs one.
			colvarPkArquivoIdentificacao.AutoIncrement = True
			colvarPkArquivoIdentificacao.IsNullable = False
			colvarPkArquivoIdentificacao.IsPrimaryKey = True
			colvarPkArquivoIdentificacao.IsForeignKey = False
			colvarPkArquivoIdentificacao.IsReadOnly = False
			
				
			' The add order fixes the indexes 0 to 3 that the Column properties read. A new or
			' moved column here means updating those properties too.
			schema.Columns.Add(colvarPkArquivoIdentificacao)
			
			Dim colvarId_Arquivo_Dordazo As New TableSchema.TableColumn(schema)
			colvarId_Arquivo_Dordazo.ColumnName = "ID_Arquivo_Dordazo"
			colvarId_Arquivo_Dordazo.DataType = DbType.Int32
			colvarId_Arquivo_Dordazo.MaxLength = 0
			colvarId_Arquivo_Dordazo.AutoIncrement = False
			' ID_Arquivo_Dordazo is an optional integer and is not declared as a foreign key.
			colvarId_Arquivo_Dordazo.IsNullable = True
			colvarId_Arquivo_Dordazo.IsPrimaryKey = False
			colvarId_Arquivo_Dordazo.IsForeignKey = False
			colvarId_Arquivo_Dordazo.IsReadOnly = False
			
				
			schema.Columns.Add(colvarId_Arquivo_Dordazo)
			
			Dim colvarDistrito As New TableSchema.TableColumn(schema)
			colvarDistrito.ColumnName = "Distrito"
			' Distrito is a nullable single-byte string of up to 255 characters; Descr below has
			' the same limits.
			colvarDistrito.DataType = DbType.AnsiString
			colvarDistrito.MaxLength = 255
			colvarDistrito.AutoIncrement = False
			colvarDistrito.IsNullable = True
			colvarDistrito.IsPrimaryKey = False
			colvarDistrito.IsForeignKey = False
			colvarDistrito.IsReadOnly = False
			
				
			schema.Columns.Add(colvarDistrito)
			
			Dim colvarDescr As New TableSchema.TableColumn(schema)
			colvarDescr.ColumnName = "Descr"
			colvarDescr.DataType = DbType.AnsiString
			colvarDescr.MaxLength = 255
			colvarDescr.AutoIncrement = False
			colvarDescr.IsNullable = True
			colvarDescr.IsPrimaryKey = False
			colvarDescr.IsForeignKey = False
			colvarDescr.IsReadOnly = False
			
				
			schema.Columns.Add(colvarDescr)
			
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("D_ArquivoIdentificacao",schema)
		End If
	End Sub
	
	''' <summary>
	''' Reading Schema ensures the table description exists before the query is built.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
	#End Region	
#Region "Props"
	  	
	<XmlAttribute("Pk_ArquivoIdentificacao")> _
	Public Property Pk_ArquivoIdentificacao() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_ArquivoIdentificacao)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Pk_ArquivoIdentificacao, value)
		End Set
	End Property
	  
	<XmlAttribute("Id_Arquivo_Dordazo")> _
	Public Property Id_Arquivo_Dordazo() As Integer
		Get
			' Returning Nothing from an Integer property yields 0, so a null value reads as 0.
			' Check Id_Arquivo_DordazoHasValue to tell null from zero.
			Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Arquivo_Dordazo)
			If columnValue Is Nothing Then
				Return Nothing
			Else
				Return columnValue.Value
			End If
		End Get
		Set(ByVal value As Integer)
			' This setter always stores an integer, so it cannot clear the column. Set
			' Id_Arquivo_DordazoHasValue to False to store null.
			SetColumnValue(Columns.Id_Arquivo_Dordazo, value)
		End Set
	End Property
	
	<XmlIgnore()> _
	Public Property Id_Arquivo_DordazoHasValue() As Boolean
		Get
			Return (GetColumnValue(Of Integer?)(Columns.Id_Arquivo_Dordazo) IsNot Nothing)
		End Get
		Set(ByVal value As Boolean)
			' False writes null. True writes 0 only when the column is currently null and keeps
			' any present value: null becomes 0, while 12 stays 12.
			Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Arquivo_Dordazo)
			If value = False Then
				SetColumnValue(Columns.Id_Arquivo_Dordazo, Nothing)
			ElseIf value = True AndAlso currentValue Is Nothing Then
				SetColumnValue(Columns.Id_Arquivo_Dordazo, 0)
			End If
		End Set
	End Property
	  
	<XmlAttribute("Distrito")> _
	Public Property Distrito() As String
		Get
			Return GetColumnValue(Of String)(Columns.Distrito)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Distrito, value)
		End Set
	End Property
	  
	<XmlAttribute("Descr")> _
	Public Property Descr() As String
		Get
			Return GetColumnValue(Of String)(Columns.Descr)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Descr, value)
		End Set
	End Property
	  
#End Region
	
	
	
	
	
	#Region "ForeignKey Properties"
	
	#End Region
	
	
	
	#Region "Typed Columns"
	
	    
		
		''' <summary>
		''' Id_Arquivo_Dordazo is always written, so a row inserted here never has a null value there.
		''' The primary key comes from the database.
		''' </summary>
		Public Shared Sub Insert(ByVal varId_Arquivo_Dordazo As Integer,varDistrito As String,varDescr As String)
		    Dim item As New ArquivoIdentificacao()
		    
		    	item.Id_Arquivo_Dordazo = varId_Arquivo_Dordazo
			 		    item.Distrito = varDistrito
			 		    item.Descr = varDescr
	    	   		
	    	' Within a web request the request user's name is passed to Save; outside one, the
	    	' name comes from the current thread principal.
	    	If (System.Web.HttpContext.Current IsNot Nothing) Then
			    	item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    	Else
	    	   item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		    
		End Sub
		
	
	    
		
		''' <summary>
		''' Overwrites every non-key column of the row with the given key, so callers must pass the
		''' current values of columns they do not mean to change.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_ArquivoIdentificacao As Integer,varId_Arquivo_Dordazo As Integer,varDistrito As String,varDescr As String)
		    Dim item As New ArquivoIdentificacao()
			
			item.Pk_ArquivoIdentificacao = varPk_ArquivoIdentificacao
			
			item.Id_Arquivo_Dordazo = varId_Arquivo_Dordazo
				
			item.Distrito = varDistrito
				
			item.Descr = varDescr
				
	    	' The object is never loaded from the database. Setting IsNew to False makes Save
	    	' write it as the existing row rather than insert a new one. ID_Arquivo_Dordazo cannot
	    	' be set to null through this method.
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
        ''' These are database column names and differ in case from the property names, for example
        ''' ID_Arquivo_Dordazo and Id_Arquivo_Dordazo.
        ''' </summary>
        Public Shared Pk_ArquivoIdentificacao As String = "PK_ArquivoIdentificacao"
	 	  Public Shared Id_Arquivo_Dordazo As String = "ID_Arquivo_Dordazo"
	 	  Public Shared Distrito As String = "Distrito"
	 	  Public Shared Descr As String = "Descr"
	 	  
	End Structure
	
    #End Region
    #Region "Columns"
    
    Public Shared ReadOnly Property Pk_ArquivoIdentificacaoColumn() As TableSchema.TableColumn
      Get
          ' Index 0 is the primary key column added first in GetTableSchema; the indexes below
          ' follow the same order.
          Return Schema.Columns(0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Id_Arquivo_DordazoColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(1)
      End Get
    End Property
    
    Public Shared ReadOnly Property DistritoColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(2)
      End Get
    End Property
    
    Public Shared ReadOnly Property DescrColumn() As TableSchema.TableColumn
      Get
          Return Schema.Columns(3)
      End Get
    End Property
    
    #End Region	
	
	#Region "Source"
	
	#End Region
	
	#Region "Aggregate Props"
	#End Region

	
End Class
End Namespace
