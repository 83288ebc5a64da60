' Maps the dbo D_SituacaoMatricula table to a SubSonic active record with an auto-increment
' integer key and two optional text columns, Abreviatura and Descricao. Every constructor first
' builds the shared table schema and registers it with the SubSonicProvider. The names in Columns
' and the positions used by the typed column properties must therefore stay in step with
' GetTableSchema. An instance either starts new, or loads one row by key or by a column value. The
' shared Insert and Update helpers save under the web request user when there is one, and
' otherwise under the thread principal.
Imports SubSonic
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' A class which represents the D_SituacaoMatricula table.
''' </summary>
<Serializable()> _
Public Class SituacaoMatricula
	Inherits ActiveRecord(Of SituacaoMatricula)
	#Region ".ctors and Default Settings"
	
	''' <summary>
	''' Builds a new unsaved record: the schema first, then defaults, then MarkNew so that Save
	''' inserts rather than updates.
	''' </summary>
	Public Sub New()
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub
	
	''' <summary>
	''' Unlike the parameterless constructor, this one never calls SetDefaults; it calls
	''' ForceDefaults only when useDatabaseDefaults is True.
	''' </summary>
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
		SetSQLProps()
		If useDatabaseDefaults = True Then
			ForceDefaults()
		End If
		MarkNew()
	End Sub
	
	
	Private Sub InitSetDefaults()
		SetDefaults()
	End Sub
	
	
	''' <summary>
	''' Loads an existing row by its primary key; this path does not call MarkNew.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub
	
	
	''' <summary>
	''' Loads the row whose column columnName holds columnValue; columnName is a database column
	''' name such as those in Columns.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByParam(columnName,columnValue)
	End Sub
	

	
	#End Region
	
	
	 #Region "Schema and Query Accessor"

    ''' <summary>
    ''' Called by every constructor and by Schema; GetTableSchema does nothing once the schema is
    ''' initialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
       End Sub
	
	Public Shared ReadOnly Property Schema() As TableSchema.Table
	Get
			' Lets shared members such as CreateQuery and the typed column properties use the
			' schema before any instance exists.
			If BaseSchema Is Nothing Then
			SetSQLProps()
			End If
			Return BaseSchema
		End Get
	End Property
	
	Private Shared Sub GetTableSchema()
		' The guard keeps the table from being built and registered with the provider more than
		' once.
		If Not IsSchemaInitialized Then
		'Schema declaration
		Dim schemaTable As TableSchema.Table = New TableSchema.Table("D_SituacaoMatricula", TableType.Table, DataService.GetInstance("SubSonicProvider"))
		schemaTable.Columns = New TableSchema.TableColumnCollection
		schemaTable.SchemaName = "dbo"
		
		Dim columns_Pk_SituacaoMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Pk_SituacaoMatricula.ColumnName = "PK_SituacaoMatricula"
		columns_Pk_SituacaoMatricula.DataType = DbType.Int32
		columns_Pk_SituacaoMatricula.MaxLength = 0
		' The database assigns the key, which is why Insert never sets Pk_SituacaoMatricula.
		columns_Pk_SituacaoMatricula.AutoIncrement = True
		columns_Pk_SituacaoMatricula.IsNullable = False
		columns_Pk_SituacaoMatricula.IsPrimaryKey = True
		columns_Pk_SituacaoMatricula.IsForeignKey = False
		columns_Pk_SituacaoMatricula.IsReadOnly = False
		schemaTable.Columns.Add(columns_Pk_SituacaoMatricula)
		
		Dim columns_Abreviatura As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Abreviatura.ColumnName = "Abreviatura"
		columns_Abreviatura.DataType = DbType.AnsiString
		columns_Abreviatura.MaxLength = 50
		columns_Abreviatura.AutoIncrement = False
		columns_Abreviatura.IsNullable = True
		columns_Abreviatura.IsPrimaryKey = False
		columns_Abreviatura.IsForeignKey = False
		columns_Abreviatura.IsReadOnly = False
		schemaTable.Columns.Add(columns_Abreviatura)
		
		Dim columns_Descricao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Descricao.ColumnName = "Descricao"
		columns_Descricao.DataType = DbType.AnsiString
		columns_Descricao.MaxLength = 255
		columns_Descricao.AutoIncrement = False
		columns_Descricao.IsNullable = True
		columns_Descricao.IsPrimaryKey = False
		columns_Descricao.IsForeignKey = False
		columns_Descricao.IsReadOnly = False
		schemaTable.Columns.Add(columns_Descricao)
		
		' Stores the built table where Schema reads it.
		BaseSchema = schemaTable
		
		'add this schema to the provider
		DataService.Providers("SubSonicProvider").AddSchema("D_SituacaoMatricula", schemaTable)
		End If
	End Sub
	
	''' <summary>
	''' Returns a query bound to this table, building the schema first if needed.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
	
	#End Region
	
	
	#Region "Props"
	  
		<XmlAttribute("Pk_SituacaoMatricula")> _
		Public Property Pk_SituacaoMatricula() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_SituacaoMatricula)
		End Get
		Set (ByVal value As Integer)
			SetColumnValue(Columns.Pk_SituacaoMatricula, Value)
		End Set
		End Property
		
		<XmlAttribute("Abreviatura")> _
		Public Property Abreviatura() As String
		Get
			Return GetColumnValue(Of String)(Columns.Abreviatura)
		End Get
		Set (ByVal value As String)
			SetColumnValue(Columns.Abreviatura, Value)
		End Set
		End Property
		
		<XmlAttribute("Descricao")> _
		Public Property Descricao() As String
		Get
			Return GetColumnValue(Of String)(Columns.Descricao)
		End Get
		Set (ByVal value As String)
			SetColumnValue(Columns.Descricao, Value)
		End Set
		End Property
		
	#End Region
	
	
	
	
	
	#Region "Shared"
	
		''' <summary>
		''' Creates and saves a new row; the key comes from the auto-increment column. The name
		''' passed to Save comes from the web request user, or from the thread principal when there
		''' is no current HttpContext.
		''' </summary>
		Public Shared Sub Insert(ByVal varAbreviatura As String,ByVal varDescricao As String)
			Dim item As New SituacaoMatricula()
			item.Abreviatura = varAbreviatura
			item.Descricao = varDescricao
			If (Not HttpContext.Current Is Nothing) Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub 
		
		
	
		Public Shared Sub Update(ByVal varPk_SituacaoMatricula As Integer,ByVal varAbreviatura As String,ByVal varDescricao As String)
			Dim item As New SituacaoMatricula()
			item.Pk_SituacaoMatricula = varPk_SituacaoMatricula
			item.Abreviatura = varAbreviatura
			item.Descricao = varDescricao
			' Marking the record as not new makes Save update the row with key
			' varPk_SituacaoMatricula instead of inserting one. Both text columns take the given
			' values, so Update(3, "X", Nothing) passes Nothing for Descricao on row 3.
			item.IsNew = False
							If (Not HttpContext.Current Is Nothing) Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub 
		
	#End Region
	
	#Region "Columns Struct"
	''' <summary>
	''' Database column names read by the property accessors; each must equal a ColumnName set in
	''' GetTableSchema.
	''' </summary>
	Public Structure Columns
		
		Public x as Integer
		Public Shared Pk_SituacaoMatricula As String = "PK_SituacaoMatricula"
		Public Shared Abreviatura As String = "Abreviatura"
        Public Shared Descricao As String = "Descricao"

	End Structure
	#End Region
	
	
		
	#Region "Typed Columns"
	
	
		Public Shared ReadOnly Property Pk_SituacaoMatriculaColumn() As TableSchema.TableColumn
			Get
				' Indexes 0, 1 and 2 follow the order in which GetTableSchema adds the columns, so
				' reordering those additions changes which column each property returns.
				Return Schema.Columns(0)
			End Get
		End Property
		
		
	
		Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		
	
		Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		
		#End Region	
	
End Class
End Namespace
