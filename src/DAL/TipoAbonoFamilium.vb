' Maps the D_TipoAbonoFamilia table to a SubSonic ActiveRecord entity and a matching list type.
' The table schema is built once, on the first constructor call or Schema read. It is then
' registered with the SubSonicProvider so that queries can find it, and the typed column
' properties read that schema by position. Instance properties read and write column values
' through the base class, with the nullable Tipo column exposed as an Integer plus a separate
' HasValue flag. The shared Insert and Update save one row under the current web or thread user
' name.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports BriteRix.DAL

Namespace DAL

	''' <summary>
	''' Strongly-typed collection for the TipoAbonoFamilium class.
	''' </summary>
	Partial Public Class TipoAbonoFamiliumCollection
		Inherits ActiveList(Of TipoAbonoFamilium, TipoAbonoFamiliumCollection)

	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the D_TipoAbonoFamilia table.
	''' </summary>
	<Serializable()> _
	Partial Public Class TipoAbonoFamilium
		Inherits ActiveRecord(Of TipoAbonoFamilium)

#Region " Default Settings"

#Region " Constructors "

		''' <summary>
		''' Ensures the schema exists first, then applies SetDefaults and marks the entity as
		''' unsaved, so Save inserts it.
		''' </summary>
		Public Sub New()
            SetSQLProps()
            InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' SetDefaults is not called here. Database defaults are forced only when the argument is
		''' True, and the entity is still marked new.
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
		''' Loads the row whose primary key is keyID, after the schema and defaults are set. Unlike
		''' the parameterless constructor, it does not call MarkNew.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Works like the key constructor, but matches on any named column and value.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

#End Region

#Region " Schema and Query Accessor  "

        ''' <summary>
        ''' Only delegates to GetTableSchema, whose guard makes repeat calls return without
        ''' rebuilding.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

		''' <summary>
		''' Builds the schema lazily on first access, so shared members such as CreateQuery and the
		''' typed columns work before any instance exists.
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
			' The guard keeps the schema from being built and registered more than once.
			If Not IsSchemaInitialized Then
				'Schema declaration
                Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_TipoAbonoFamilia", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Columns are added in the order key, Tipo, Descricao. The typed column properties
                ' depend on these positions 0, 1 and 2, so reordering these blocks changes what
                ' they return.
                tblSchema.Columns = New TableSchema.TableColumnCollection()
				tblSchema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkTipoAbonoFamilia As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarPkTipoAbonoFamilia.ColumnName = "PK_TipoAbonoFamilia"
                colvarPkTipoAbonoFamilia.DataType = DbType.Int32
				colvarPkTipoAbonoFamilia.MaxLength = 0
				' The key is auto-incremented, so inserts leave it to the database. It identifies
				' the row for load, update and delete.
				colvarPkTipoAbonoFamilia.AutoIncrement = True
				colvarPkTipoAbonoFamilia.IsNullable = False
				colvarPkTipoAbonoFamilia.IsPrimaryKey = True
				colvarPkTipoAbonoFamilia.IsForeignKey = False
				colvarPkTipoAbonoFamilia.IsReadOnly = False
				tblSchema.Columns.Add(colvarPkTipoAbonoFamilia)
				
				Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarTipo.ColumnName = "Tipo"
                colvarTipo.DataType = DbType.Int32
				colvarTipo.MaxLength = 0
				colvarTipo.AutoIncrement = False
				' Because this column is nullable, the Tipo property maps null to 0 and
				' TipoHasValue exists.
				colvarTipo.IsNullable = True
				colvarTipo.IsPrimaryKey = False
				colvarTipo.IsForeignKey = False
				colvarTipo.IsReadOnly = False
				tblSchema.Columns.Add(colvarTipo)
				
				Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
				colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
				' Non-Unicode text of at most 255 characters, also nullable.
				colvarDescricao.MaxLength = 255
				colvarDescricao.AutoIncrement = False
				colvarDescricao.IsNullable = True
				colvarDescricao.IsPrimaryKey = False
				colvarDescricao.IsForeignKey = False
				colvarDescricao.IsReadOnly = False
				tblSchema.Columns.Add(colvarDescricao)
				
				' BaseSchema is what the Schema property returns. Registering the schema under the
				' table name lets the provider resolve queries against this table.
				BaseSchema = tblSchema
				'add this schema to the provider
				'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_TipoAbonoFamilia", tblSchema)
			End If
		End Sub

        ''' <summary>
        ''' Starts a query on this table with no conditions. The caller adds the rest.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#End Region

#Region "Props"

		<XmlAttribute("Pk_TipoAbonoFamilia")> _
		Public Property Pk_TipoAbonoFamilia() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_TipoAbonoFamilia)
			End Get
			Set (ByVal value As Integer)
				SetColumnValue(Columns.Pk_TipoAbonoFamilia, value)
			End Set
		End Property
  
		<XmlAttribute("Tipo")> _
		Public Property Tipo() As Integer
			Get 
				' A null column reads as 0, so a stored 0 and a null look the same through this
				' property. Use TipoHasValue to tell them apart.
				Dim nvalue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
				If Not nvalue.HasValue Then
					Return 0
				Else
					Return nvalue.Value
				End If
            End Get
			Set (ByVal value As Integer)
				SetColumnValue(Columns.Tipo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property TipoHasValue() As Boolean
			Get
				' True whenever the column holds a value, including 0.
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo) Is Nothing
			End Get
			Set(ByVal value As Boolean)
                Dim nvalue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
                ' Example: with Tipo null, setting True stores 0. With Tipo 5, setting True leaves
                ' 5. Setting False clears the column to null in both cases.
                If Not value Then
                    SetColumnValue(Columns.Tipo, Nothing)
                ElseIf value And Not nvalue.HasValue Then
                    SetColumnValue(Columns.Tipo, 0)
                End If				
			End Set
		End Property
		  
		<XmlAttribute("Descricao")> _
		Public Property Descricao() As String
			Get
				Return GetColumnValue(Of String)(Columns.Descricao)
			End Get
			Set (ByVal value As String)
				SetColumnValue(Columns.Descricao, value)
			End Set
		End Property
		
#End Region

#Region "Shared Insert Methods"
		''' <summary>
		''' Reads the user name on each call instead of caching it. It prefers the web request's
		''' user and falls back to the thread principal outside a request.
		''' </summary>
		Public Shared Sub Insert(ByVal varTipo As Integer,ByVal varDescricao As String)
			Dim item As New TipoAbonoFamilium()
			item.Tipo = varTipo
			item.Descricao = varDescricao
		
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
#End Region

#Region "Shared Update Methods"
		''' <summary>
		''' Builds the entity from the parameters without loading it, so both non-key columns are
		''' overwritten.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_TipoAbonoFamilia As Integer,ByVal varTipo As Integer,ByVal varDescricao As String)
			Dim item As New TipoAbonoFamilium()
			item.Pk_TipoAbonoFamilia = varPk_TipoAbonoFamilia
			item.Tipo = varTipo
			item.Descricao = varDescricao
		
			' Clearing IsNew makes Save update the row with the given key instead of inserting.
			item.IsNew = False
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
#End Region

#Region "Typed Columns"

		''' <summary>
		''' Index 0 matches the first column added in GetTableSchema. Reading Schema builds the
		''' schema if needed.
		''' </summary>
		Public Shared ReadOnly Property Pk_TipoAbonoFamiliaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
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

#Region "Columns Struct"
		''' <summary>
		''' These name strings match the column names registered in the schema, so queries can refer
		''' to columns without literals.
		''' </summary>
		Public Structure Columns
			
			Dim x As Integer
		 Public Shared Pk_TipoAbonoFamilia As String = "PK_TipoAbonoFamilia"
 Public Shared Tipo As String = "Tipo"
 Public Shared Descricao As String = "Descricao"
 	End Structure

#End Region
	End Class
End Namespace
