' Holds a SubSonic active record for the D_SituacaoMatriculaNivelEnsino table, which pairs an
' FK_SituacaoMatricula value with an FK_NivelEnsino value under an auto-increment key. It also
' holds a typed collection whose Filter drops loaded records that fail its equality conditions.
' The record builds and registers its shared schema once, before any load or query, and the typed
' column properties read that schema by position. Both link columns are nullable: their Integer
' properties report null as 0, and companion HasValue properties show and control whether the
' column is null.
Imports SubSonic
Imports System.ComponentModel
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the SituacaoMatriculaNivelEnsino class.
''' </summary>
<Serializable()> _
Public Class SituacaoMatriculaNivelEnsinoCollection
	Inherits ActiveList(Of SituacaoMatriculaNivelEnsino, SituacaoMatriculaNivelEnsinoCollection)

	Public Sub New()
	End Sub

	''' <summary>
	''' Removes from memory each loaded record that fails any Equals condition in wheres, then
	''' returns the list. Conditions with any other comparison never remove a record.
	''' </summary>
	Public Function Filter() As SituacaoMatriculaNivelEnsinoCollection

		' Walking from the last index down means Remove never shifts a record that has not yet
		' been visited.
		For index As Integer = Me.Count - 1 To 0 Step -1
			Dim rec As SituacaoMatriculaNivelEnsino = Me(index)

			For Each col As SubSonic.Where In wheres
				Dim removeRecord As Boolean = False

				' The condition's ColumnName must match a public property name of the record,
				' ignoring case.
				Dim prop As System.Reflection.PropertyInfo = rec.GetType().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
				' A property without a getter leaves the record in place for that condition.
				If prop.CanRead Then
					Dim val As Object = prop.GetValue(rec, Nothing)

					If col.Comparison = SubSonic.Comparison.Equals Then
						' Compares against the boxed property value, so the types must match as
						' well as the values: an Integer property holding 5 against a Long
						' parameter 5 is unequal, and the record is removed.
						If Not val.Equals(col.ParameterValue) Then
							removeRecord = True
						End If
					End If
				End If

				If removeRecord Then
					Me.Remove(rec)
					' Once a record is removed, its remaining conditions are skipped.
					Exit For
				End If

			Next

		Next

		' Returns this same instance, so the caller's collection itself has changed.
		Return Me

	End Function
End Class

''' <summary>
''' A class which represents the D_SituacaoMatriculaNivelEnsino table.
''' </summary>
<Serializable()> _
Public Class SituacaoMatriculaNivelEnsino
	Inherits ActiveRecord(Of SituacaoMatriculaNivelEnsino)
	#Region ".ctors and Default Settings"
	
	''' <summary>
	''' A new unsaved record: schema, then defaults, then MarkNew so Save inserts.
	''' </summary>
	Public Sub New()
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub
	
	''' <summary>
	''' Never calls SetDefaults; calls ForceDefaults only when useDatabaseDefaults is True.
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
	''' Loads an existing row by primary key; this path does not call MarkNew.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub
	
	
	''' <summary>
	''' Loads the row whose database column columnName holds columnValue.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		SetSQLProps()
		InitSetDefaults()
		LoadByParam(columnName,columnValue)
	End Sub
	

	
	#End Region
	
	
	 #Region "Schema and Query Accessor"

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
       End Sub
	
	''' <summary>
	''' Builds the schema on first access, so shared members work before any instance exists.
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
		' The guard keeps the table from being built and registered with the provider more than
		' once.
		If Not IsSchemaInitialized Then
		'Schema declaration
		Dim schemaTable As TableSchema.Table = New TableSchema.Table("D_SituacaoMatriculaNivelEnsino", TableType.Table, DataService.GetInstance("SubSonicProvider"))
		schemaTable.Columns = New TableSchema.TableColumnCollection
		schemaTable.SchemaName = "dbo"
		
		Dim columns_Pk_SituacaoMatriculaNivelEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Pk_SituacaoMatriculaNivelEnsino.ColumnName = "PK_SituacaoMatriculaNivelEnsino"
		columns_Pk_SituacaoMatriculaNivelEnsino.DataType = DbType.Int32
		columns_Pk_SituacaoMatriculaNivelEnsino.MaxLength = 0
		' The database assigns the key, so Insert leaves it unset.
		columns_Pk_SituacaoMatriculaNivelEnsino.AutoIncrement = True
		columns_Pk_SituacaoMatriculaNivelEnsino.IsNullable = False
		columns_Pk_SituacaoMatriculaNivelEnsino.IsPrimaryKey = True
		columns_Pk_SituacaoMatriculaNivelEnsino.IsForeignKey = False
		columns_Pk_SituacaoMatriculaNivelEnsino.IsReadOnly = False
		schemaTable.Columns.Add(columns_Pk_SituacaoMatriculaNivelEnsino)
		
		Dim columns_Fk_SituacaoMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Fk_SituacaoMatricula.ColumnName = "FK_SituacaoMatricula"
		columns_Fk_SituacaoMatricula.DataType = DbType.Int32
		columns_Fk_SituacaoMatricula.MaxLength = 0
		columns_Fk_SituacaoMatricula.AutoIncrement = False
		' Nullable, which is why the matching property reads through Integer? and has a HasValue
		' companion.
		columns_Fk_SituacaoMatricula.IsNullable = True
		columns_Fk_SituacaoMatricula.IsPrimaryKey = False
		columns_Fk_SituacaoMatricula.IsForeignKey = False
		columns_Fk_SituacaoMatricula.IsReadOnly = False
		schemaTable.Columns.Add(columns_Fk_SituacaoMatricula)
		
		Dim columns_Fk_NivelEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
		columns_Fk_NivelEnsino.ColumnName = "FK_NivelEnsino"
		columns_Fk_NivelEnsino.DataType = DbType.Int32
		columns_Fk_NivelEnsino.MaxLength = 0
		columns_Fk_NivelEnsino.AutoIncrement = False
		columns_Fk_NivelEnsino.IsNullable = True
		columns_Fk_NivelEnsino.IsPrimaryKey = False
		columns_Fk_NivelEnsino.IsForeignKey = False
		columns_Fk_NivelEnsino.IsReadOnly = False
		schemaTable.Columns.Add(columns_Fk_NivelEnsino)
		
		' Stores the built table where Schema reads it.
		BaseSchema = schemaTable
		
		'add this schema to the provider
		DataService.Providers("SubSonicProvider").AddSchema("D_SituacaoMatriculaNivelEnsino", schemaTable)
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
	  
		<XmlAttribute("Pk_SituacaoMatriculaNivelEnsino")> _
		Public Property Pk_SituacaoMatriculaNivelEnsino() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_SituacaoMatriculaNivelEnsino)
		End Get
		Set (ByVal value As Integer)
			SetColumnValue(Columns.Pk_SituacaoMatriculaNivelEnsino, Value)
		End Set
		End Property
		
		<XmlAttribute("Fk_SituacaoMatricula")> _
		Public Property Fk_SituacaoMatricula() As Integer
		Get
			' A null column reads as 0, so this property cannot tell null from a stored 0;
			' Fk_SituacaoMatriculaHasValue can.
			Dim fk_SituacaoMatriculaVal As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_SituacaoMatricula)
        	If Not fk_SituacaoMatriculaVal.HasValue Then
        	    Return 0
        	Else
        	    Return fk_SituacaoMatriculaVal.Value
			End If
		End Get
		Set (ByVal value As Integer)
			' Always stores a value, never null; setting 0 stores 0.
			SetColumnValue(Columns.Fk_SituacaoMatricula, Value)
		End Set
		End Property
	  
		<XmlIgnore()> _
		Public Property Fk_SituacaoMatriculaHasValue() As Boolean 
		Get
			return GetColumnValue(Of Integer?) (Columns.Fk_SituacaoMatricula).HasValue 
		End Get 
		Set
			' False clears the column to null. True sets 0 only when the column is null and keeps
			' any existing value: with 7 stored, setting True keeps 7; with null stored, the
			' column becomes 0.
			Dim val as Integer? = GetColumnValue(Of Integer?) (Columns.Fk_SituacaoMatricula)
			If not value then 
				SetColumnValue(Columns.Fk_SituacaoMatricula, Nothing) 
			else
				If value AND not val.hasValue then
					SetColumnValue(Columns.Fk_SituacaoMatricula, 0)
				End If
			End If
		End Set
		End Property
		
		<XmlAttribute("Fk_NivelEnsino")> _
		Public Property Fk_NivelEnsino() As Integer
		Get
			' Same rule as Fk_SituacaoMatricula: null reads as 0, and Fk_NivelEnsinoHasValue
			' separates the two cases.
			Dim fk_NivelEnsinoVal As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_NivelEnsino)
        	If Not fk_NivelEnsinoVal.HasValue Then
        	    Return 0
        	Else
        	    Return fk_NivelEnsinoVal.Value
			End If
		End Get
		Set (ByVal value As Integer)
			SetColumnValue(Columns.Fk_NivelEnsino, Value)
		End Set
		End Property
	  
		<XmlIgnore()> _
		Public Property Fk_NivelEnsinoHasValue() As Boolean 
		Get
			return GetColumnValue(Of Integer?) (Columns.Fk_NivelEnsino).HasValue 
		End Get 
		Set
			' False sets the column to null; True sets 0 only if it is currently null.
			Dim val as Integer? = GetColumnValue(Of Integer?) (Columns.Fk_NivelEnsino)
			If not value then 
				SetColumnValue(Columns.Fk_NivelEnsino, Nothing) 
			else
				If value AND not val.hasValue then
					SetColumnValue(Columns.Fk_NivelEnsino, 0)
				End If
			End If
		End Set
		End Property
		
	#End Region
	
	
	
	
	
	#Region "Shared"
	
		''' <summary>
		''' Both link values are always written, so passing 0 stores 0 rather than null. The user
		''' name for Save comes from the web request, or else from the thread principal.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_SituacaoMatricula As Integer,ByVal varFk_NivelEnsino As Integer)
			Dim item As New SituacaoMatriculaNivelEnsino()
			item.Fk_SituacaoMatricula = varFk_SituacaoMatricula
			item.Fk_NivelEnsino = varFk_NivelEnsino
			If (Not HttpContext.Current Is Nothing) Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub 
		
		
	
		Public Shared Sub Update(ByVal varPk_SituacaoMatriculaNivelEnsino As Integer,ByVal varFk_SituacaoMatricula As Integer,ByVal varFk_NivelEnsino As Integer)
			Dim item As New SituacaoMatriculaNivelEnsino()
			item.Pk_SituacaoMatriculaNivelEnsino = varPk_SituacaoMatriculaNivelEnsino
			item.Fk_SituacaoMatricula = varFk_SituacaoMatricula
			item.Fk_NivelEnsino = varFk_NivelEnsino
			' Marking the record as not new makes Save update row
			' varPk_SituacaoMatriculaNivelEnsino. All three columns are written, so this helper
			' cannot set a link column to null.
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
		Public Shared Pk_SituacaoMatriculaNivelEnsino As String = "PK_SituacaoMatriculaNivelEnsino"
		Public Shared Fk_SituacaoMatricula As String = "FK_SituacaoMatricula"
        Public Shared Fk_NivelEnsino As String = "FK_NivelEnsino"

	End Structure
	#End Region
	
	
		
	#Region "Typed Columns"
	
	
		Public Shared ReadOnly Property Pk_SituacaoMatriculaNivelEnsinoColumn() As TableSchema.TableColumn
			Get
				' Indexes 0, 1 and 2 follow the order in which GetTableSchema adds the columns.
				Return Schema.Columns(0)
			End Get
		End Property
		
		
	
		Public Shared ReadOnly Property Fk_SituacaoMatriculaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		
	
		Public Shared ReadOnly Property Fk_NivelEnsinoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		
		#End Region	
	
End Class
End Namespace
