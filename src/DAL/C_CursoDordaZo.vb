' Maps the dbo table C_CursoDordaZo, which has an auto-increment integer key and three required
' integer columns, to an active-record class and a list class over it. GetTableSchema builds the
' table schema once per process, stores it in BaseSchema and registers it with the
' SubSonicProvider data provider. Every constructor, Schema and CreateQuery go through that build
' first, so the schema exists before any column is read or written. Properties read and write
' columns by the names held in the Columns structure, and the shared Insert and Update helpers
' build an item and save it under the current user's name. The collection's Filter trims an
' already loaded list in memory against its own Where conditions.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' Controller class for C_CursoDordaZo
	''' </summary>
	<Serializable()> _
	Public Class CursoDordaZoCollection
		Inherits ActiveList(Of CursoDordaZo, CursoDordaZoCollection)
	#Region ".ctors and Default Settings"
		
		Public Sub New()
		End Sub
	#End Region

        ''' <summary>
        ''' Keeps only the items whose properties satisfy every Where in Wheres, removes the rest
        ''' from this list and returns the same instance. Each condition's ColumnName is matched to
        ''' a property without regard to case, so the database name FK_Curso finds the property
        ''' Fk_Curso. For example, with one Equals condition on FK_Curso with value 5, items whose
        ''' Fk_Curso is 5 stay and an item with 7 is removed. Only Equals conditions can remove an
        ''' item; any other comparison leaves it in place.
        ''' </summary>
        Public Function Filter() As CursoDordaZoCollection
            ' Walking from the last index down means a removal only shifts items already visited,
            ' so no item is skipped.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As CursoDordaZo = Me(i)
                For Each w As Where In Me.Wheres
                    Dim remove As Boolean = False
                    Dim prop As System.Reflection.PropertyInfo = item.GetType.GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Boxed Equals compares type as well as value, so an Integer 5
                                ' matches a ParameterValue of Integer 5 but not a Long 5 or the
                                ' string "5".
                                If Not val.Equals(w.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If

                    If remove Then
                        Me.Remove(item)
                        ' One failed condition is enough to remove the item, so the remaining
                        ' conditions are not checked for it.
                        Exit For
                    End If

                Next

            Next

            Return Me
        End Function
	End Class

	''' <summary>
	''' Active Record object for C_CursoDordaZo
	''' </summary>
	<Serializable()> _
	Public Class CursoDordaZo
		Inherits ActiveRecord(Of CursoDordaZo)
		#Region ".ctors and Default Settings"

		''' <summary>
		''' Creates a new unsaved record: SetDefaults supplies the starting values, and MarkNew
		''' makes a later Save insert it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' Database defaults are applied only when useDatabaseDefaults is True. Otherwise
		''' SetDefaults is not called here, unlike in the parameterless constructor.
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
		''' Loads an existing row by primary key. The record is not marked new, unlike with the two
		''' constructors above.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads the record whose column columnName holds columnValue, through LoadByParam.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Shared, so it builds the one schema for the type rather than one per instance.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

	#End Region

		#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema lazily if nothing has set BaseSchema yet, so shared callers can use it
        ''' before any instance exists.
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
			' The IsSchemaInitialized guard makes the build and the provider registration happen
			' once; later calls return immediately.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As New TableSchema.Table("C_CursoDordaZo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
				'columns

				Dim colvarPk_CursoDordaZo As New TableSchema.TableColumn(schemaTable)
				colvarPk_CursoDordaZo.ColumnName = "PK_CursoDordaZo"
				colvarPk_CursoDordaZo.DataType = DbType.Int32
				colvarPk_CursoDordaZo.MaxLength = 0
				' The database assigns this auto-increment key, which is why Insert leaves
				' Pk_CursoDordaZo unset.
				colvarPk_CursoDordaZo.AutoIncrement = True
				colvarPk_CursoDordaZo.IsNullable = False
				colvarPk_CursoDordaZo.IsPrimaryKey = True
				colvarPk_CursoDordaZo.IsForeignKey = False
				colvarPk_CursoDordaZo.IsReadOnly = False
				schemaTable.Columns.Add(colvarPk_CursoDordaZo)
				
				Dim colvarFk_Curso As New TableSchema.TableColumn(schemaTable)
				colvarFk_Curso.ColumnName = "FK_Curso"
				colvarFk_Curso.DataType = DbType.Int32
				colvarFk_Curso.MaxLength = 0
				colvarFk_Curso.AutoIncrement = False
				colvarFk_Curso.IsNullable = False
				colvarFk_Curso.IsPrimaryKey = False
				colvarFk_Curso.IsForeignKey = False
				colvarFk_Curso.IsReadOnly = False
				schemaTable.Columns.Add(colvarFk_Curso)
				
				Dim colvarFk_SistemaEnsino As New TableSchema.TableColumn(schemaTable)
				colvarFk_SistemaEnsino.ColumnName = "FK_SistemaEnsino"
				colvarFk_SistemaEnsino.DataType = DbType.Int32
				colvarFk_SistemaEnsino.MaxLength = 0
				colvarFk_SistemaEnsino.AutoIncrement = False
				colvarFk_SistemaEnsino.IsNullable = False
				colvarFk_SistemaEnsino.IsPrimaryKey = False
				colvarFk_SistemaEnsino.IsForeignKey = False
				colvarFk_SistemaEnsino.IsReadOnly = False
				schemaTable.Columns.Add(colvarFk_SistemaEnsino)
				
				Dim colvarIdCursoDordaZo As New TableSchema.TableColumn(schemaTable)
				colvarIdCursoDordaZo.ColumnName = "IdCursoDordaZo"
				colvarIdCursoDordaZo.DataType = DbType.Int32
				colvarIdCursoDordaZo.MaxLength = 0
				colvarIdCursoDordaZo.AutoIncrement = False
				colvarIdCursoDordaZo.IsNullable = False
				colvarIdCursoDordaZo.IsPrimaryKey = False
				colvarIdCursoDordaZo.IsForeignKey = False
				colvarIdCursoDordaZo.IsReadOnly = False
				schemaTable.Columns.Add(colvarIdCursoDordaZo)
				
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("C_CursoDordaZo",schemaTable)
			End If
		End Sub
		
		''' <summary>
		''' Goes through Schema, so the table schema is built before the query is created.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
	#End Region
	
	#Region "Props"
	  
		''' <summary>
		''' Serialized as an XML attribute. The value is read and written under the database column
		''' name held in Columns, and GetColumnValue returns it as an Integer.
		''' </summary>
		<XmlAttribute("Pk_CursoDordaZo")> _
		Public Property Pk_CursoDordaZo() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_CursoDordaZo)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_CursoDordaZo, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_Curso")> _
		Public Property Fk_Curso() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Fk_Curso)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Curso, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_SistemaEnsino")> _
		Public Property Fk_SistemaEnsino() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Fk_SistemaEnsino)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_SistemaEnsino, value)
			End Set
		End Property
		  
		<XmlAttribute("IdCursoDordaZo")> _
		Public Property IdCursoDordaZo() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.IdCursoDordaZo)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.IdCursoDordaZo, value)
			End Set
		End Property
		
	#End Region

	#Region "ForeignKey Properties"
	
	#End Region
		
	#Region "Shared Finders"
	#End Region	

	#Region "Aggregate Helpers"

	#End Region

	#Region "ActiveRecord Support - Insert, Update, Delete, Save"
		''' <summary>
		''' Saves a new row with the three given values.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Curso As Integer, ByVal varFk_SistemaEnsino As Integer, ByVal varIdCursoDordaZo As Integer)
			Dim item As New CursoDordaZo()
			
			item.Fk_Curso = varFk_Curso
			
			item.Fk_SistemaEnsino = varFk_SistemaEnsino
			
			item.IdCursoDordaZo = varIdCursoDordaZo

			' Save is given the name of the web request's user when running under ASP.NET, and the
			' name of the thread's current principal otherwise.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If

		End Sub
		
		''' <summary>
		''' Writes all four values to an existing row without loading it first; varPk_CursoDordaZo
		''' selects the row.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_CursoDordaZo As Integer, ByVal varFk_Curso As Integer, ByVal varFk_SistemaEnsino As Integer, ByVal varIdCursoDordaZo As Integer)
			Dim item As New CursoDordaZo()
			
			item.Pk_CursoDordaZo = varPk_CursoDordaZo
			
			item.Fk_Curso = varFk_Curso
			
			item.Fk_SistemaEnsino = varFk_SistemaEnsino
			
			item.IdCursoDordaZo = varIdCursoDordaZo
			
			' The constructor marked this item new. Clearing IsNew makes Save update the row with
			' this key instead of inserting one.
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
	''' Maps each property name to its database column name. The case differs (Pk_ versus PK_), and
	''' Filter matches them only because its property lookup ignores case.
	''' </summary>
	Public Structure Columns
		Public x As Integer
		Public Shared Pk_CursoDordaZo As String = "PK_CursoDordaZo"
		Public Shared Fk_Curso As String = "FK_Curso"
		Public Shared Fk_SistemaEnsino As String = "FK_SistemaEnsino"
		Public Shared IdCursoDordaZo As String = "IdCursoDordaZo"
	End Structure
	#End Region	
	
	#Region "Columns Type Definitions"
    ''' <summary>
    ''' Reads the column by its position in the schema built above, not by name, so the result
    ''' depends on the order in which columns are added there.
    ''' </summary>
    Public Shared ReadOnly Property Pk_CursoDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_SistemaEnsinoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    Public Shared ReadOnly Property IdCursoDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
#End Region	

	End Class
End Namespace
