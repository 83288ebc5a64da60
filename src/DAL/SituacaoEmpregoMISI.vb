' Maps the D_SituacaoEmpregoMISI table onto an ActiveRecord type and adds a typed collection with
' an in-memory filter. The record class builds and registers its table description once, then
' exposes each column through typed properties keyed by the Columns structure. Shared Insert and
' Update helpers save under the current user name. The collection's Filter trims items that are
' already loaded against its where conditions without querying the database again.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Web
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the SituacaoEmpregoMISI class.
	''' </summary>
	<Serializable> _
	Public Class SituacaoEmpregoMISICollection
		Inherits ActiveList(Of SituacaoEmpregoMISI, SituacaoEmpregoMISICollection)
		Public Sub New()
		End Sub
		
		''' <summary>
		''' Filters an existing collection based on the set criteria. This is an in-memory filter
		''' </summary>
		''' <returns>SituacaoEmpregoMISICollection</returns>
		Public Function Filter() As SituacaoEmpregoMISICollection
			' Walks backward so that removing an item does not shift the indexes still to be
			' visited. For example, with 3 items, removing index 2 leaves indexes 1 and 0 valid.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As SituacaoEmpregoMISI = Me(i)
				Dim remove As Boolean = False
				
				Dim w as SubSonic.Where
				For Each w In wheres
					Dim compareTo As Object = Nothing
					' remove is reset for each condition. The first failing condition removes the
					' item, and Exit For skips the rest.
					remove = False
					' The column name is looked up as a property name on the item, ignoring case, so
					' each filter column needs a readable property with that name.
					Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If propInfo.CanRead Then
						compareTo = propInfo.GetValue(item, Nothing)
						' Only Equals comparisons are applied; a condition with any other
						' comparison never removes an item.
						If w.Comparison = SubSonic.Comparison.Equals Then
							' Object.Equals also compares types, so a boxed Integer 3 matches an
							' Integer parameter of 3 but not a Long 3 or the string "3".
							If compareTo.Equals(w.ParameterValue) = False Then
								remove = True
							End If
						End If
					End If
					If remove Then
						Me.Remove(item)
						Exit For
					End If
				Next
			Next
			' Returns the same instance, now trimmed, so the original collection is changed in
			' place.
			Return Me

		End Function
	End Class
	''' <summary>
	''' This is an ActiveRecord class which wraps the D_SituacaoEmpregoMISI table.
	''' </summary>
	<Serializable> _
	Public Class SituacaoEmpregoMISI
		Inherits ActiveRecord(Of SituacaoEmpregoMISI)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Schema first, then defaults, then the new-record flag, which the shared Update later
		''' clears with IsNew = False.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Skips SetDefaults entirely. True substitutes ForceDefaults; False leaves the columns
		''' untouched.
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
		''' Loads one row by key. The record is not marked new here.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by a named column, such as ("CodSitEmp", 3); the name should be one registered in
		''' GetTableSchema.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' Lazy: the first access builds the schema, so the shared helpers work without an
				' instance.
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		Private Shared Sub GetTableSchema()
			
			' Guarded so the description is built and registered with the provider only once per
			' type.
			If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema As TableSchema.Table = New TableSchema.Table("D_SituacaoEmpregoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName  = "dbo"
			'columns
			
			Dim colvarPkSituacaoEmpregoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' The auto-increment key is the only column declared non-nullable.
			colvarPkSituacaoEmpregoMISI.ColumnName = "PK_SituacaoEmpregoMISI"
			colvarPkSituacaoEmpregoMISI.DataType = DbType.Int32
			colvarPkSituacaoEmpregoMISI.MaxLength = 0
			colvarPkSituacaoEmpregoMISI.AutoIncrement = true
			colvarPkSituacaoEmpregoMISI.IsNullable = false
			colvarPkSituacaoEmpregoMISI.IsPrimaryKey = true
			colvarPkSituacaoEmpregoMISI.IsForeignKey = false
			colvarPkSituacaoEmpregoMISI.IsReadOnly = false
			
			schema.Columns.Add(colvarPkSituacaoEmpregoMISI)
			
			Dim colvarCodSitEmp As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Nullable Int32, hence the pairing of a getter that returns 0 on null with
			' CodSitEmpHasValue.
			colvarCodSitEmp.ColumnName = "CodSitEmp"
			colvarCodSitEmp.DataType = DbType.Int32
			colvarCodSitEmp.MaxLength = 0
			colvarCodSitEmp.AutoIncrement = false
			colvarCodSitEmp.IsNullable = true
			colvarCodSitEmp.IsPrimaryKey = false
			colvarCodSitEmp.IsForeignKey = false
			colvarCodSitEmp.IsReadOnly = false
			
			schema.Columns.Add(colvarCodSitEmp)
			
			Dim colvarSituacaoEmp As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarSituacaoEmp.ColumnName = "SituacaoEmp"
			' The length 255 is schema information only; the SituacaoEmp setter does not enforce
			' it.
			colvarSituacaoEmp.DataType = DbType.AnsiString
			colvarSituacaoEmp.MaxLength = 255
			colvarSituacaoEmp.AutoIncrement = false
			colvarSituacaoEmp.IsNullable = true
			colvarSituacaoEmp.IsPrimaryKey = false
			colvarSituacaoEmp.IsForeignKey = false
			colvarSituacaoEmp.IsReadOnly = false
			
			schema.Columns.Add(colvarSituacaoEmp)
			
				' Registers under the same table name given to the Table constructor, after
				' BaseSchema is set.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_SituacaoEmpregoMISI",schema)
			End If
		End Sub
		
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_SituacaoEmpregoMISI")> _
		Public Property Pk_SituacaoEmpregoMISI() As Integer
			Get
				' A plain Integer read, matching the non-nullable key column.
				Return GetColumnValue(Of Integer)(Columns.Pk_SituacaoEmpregoMISI)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_SituacaoEmpregoMISI, value)
			End Set
		End Property
		
		
		<XmlAttribute("CodSitEmp")> _
		Public Property CodSitEmp() As Integer
			Get
				' A database null comes back as 0 here, so use CodSitEmpHasValue to tell a stored
				' 0 from a missing value.
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodSitEmp)
					If Not tmpValue.HasValue Then
						Return 0
					Else
						Return tmpValue.Value
					End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.CodSitEmp, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property CodSitEmpHasValue() As Boolean
			Get
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodSitEmp)
					Return If(tmpValue.HasValue, True, False)
			End Get
			  Set(ByVal value As Boolean)
				' False writes a null. True writes 0 only when the column is currently null, so a
				' stored 4 stays 4.
				Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodSitEmp)
					If Not value Then
						SetColumnValue(Columns.CodSitEmp, Nothing)
					ElseIf value And Not tmpValue.HasValue Then
						SetColumnValue(Columns.CodSitEmp, 0)
					End If
			  End Set
		End Property
		
		<XmlAttribute("SituacaoEmp")> _
		Public Property SituacaoEmp() As String
			Get
				Return GetColumnValue(Of String)(Columns.SituacaoEmp)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.SituacaoEmp, value)
			End Set
		End Property
		
		#End Region
		
		
		#Region "PrimaryKey Methods"
		
		
		
		#End Region
		
		
		
		
		
		#Region "Deep Save"
		
		#End Region
			
		#Region "Create Methods"
		''' <summary>
		''' CodSitEmp arrives as an Integer, so this helper cannot store a null there. The saving
		''' user is the request user if an HttpContext exists, else the thread principal.
		''' </summary>
		Public Shared Sub Insert(ByVal varCodSitEmp As Integer, ByVal varSituacaoEmp As String)
			Dim item As New SituacaoEmpregoMISI()
			
			item.CodSitEmp = varCodSitEmp
			
			item.SituacaoEmp = varSituacaoEmp
			
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		
		#End Region
		
		#Region "Update Method"
		
		''' <summary>
		''' Never reads the row. The key selects it, and IsNew = False makes Save treat it as
		''' existing, so CodSitEmp and SituacaoEmp are written from the arguments.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_SituacaoEmpregoMISI As Integer, ByVal varCodSitEmp As Integer, ByVal varSituacaoEmp As String)
			Dim item As New SituacaoEmpregoMISI()
			
				item.Pk_SituacaoEmpregoMISI = varPk_SituacaoEmpregoMISI
			
				item.CodSitEmp = varCodSitEmp
			
				item.SituacaoEmp = varSituacaoEmp
			
			item.IsNew = False
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		#End Region
	
		#Region "Typed Columns"
		
		''' <summary>
		''' Positions 0 to 2 follow the add order in GetTableSchema; adding or reordering a column
		''' there moves them.
		''' </summary>
		Public Shared ReadOnly Property Pk_SituacaoEmpregoMISIColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodSitEmpColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property SituacaoEmpColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		#End Region
	
		#Region "Delete Methods"
		
		#End Region
	
		#Region "Columns Struct"
		Public Structure Columns
			Public x As Integer
			''' <summary>
			''' Database column names keyed by property. The key field's spelling differs in case
			''' from the PK_SituacaoEmpregoMISI column it names.
			''' </summary>
			Public Shared Pk_SituacaoEmpregoMISI As String = "PK_SituacaoEmpregoMISI"
			Public Shared CodSitEmp As String = "CodSitEmp"
			Public Shared SituacaoEmp As String = "SituacaoEmp"
		End Structure


		#End Region
		
	End Class
End Namespace
