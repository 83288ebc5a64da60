' Maps rows of the dbo.M_MatriculaTransferida table to objects through SubSonic's ActiveRecord,
' and adds a list type that can filter records it already holds, in memory. Every constructor, the
' Schema property and CreateQuery first make sure GetTableSchema has run. That method builds the
' column schema once, stores it in BaseSchema and registers it with the "SubSonicProvider"
' provider so later queries can find it. The properties read and write column values through the
' names in the Columns structure. Insert and Update copy flat arguments into a fresh record and
' save it under the current user's identity name.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the MatriculaTransferida class.
''' </summary>
<Serializable> _
Public Class MatriculaTransferidaCollection
	Inherits ActiveList(Of MatriculaTransferida, MatriculaTransferidaCollection)
	Public Sub New()
	End Sub

	''' <summary>
	''' Filters an existing collection based on the set criteria. This is an in-memory filter
	''' </summary>
	''' <returns>MatriculaTransferidaCollection</returns>
	Public Function Filter() As MatriculaTransferidaCollection
		' Walks from the last index down so that removing an item does not shift the positions
		' still to be visited. A forward loop would skip the element that follows each removed
		' one. For example, with three items, removing index 2 leaves indexes 1 and 0 where they
		' were.
		For i As Integer = Me.Count-1 To 0 Step -1
			Dim item As MatriculaTransferida = Me(i)
			' An item is kept only if it passes every criterion in wheres. The first failing
			' criterion removes it. Criteria whose Comparison is anything other than Equals are
			' never acted on, so they never remove an item.
			For Each test As [Where] In Me.wheres
				Dim shouldRemove As Boolean = False
				' ColumnName is used as a property name, so it must match a property declared on
				' MatriculaTransferida, ignoring case.
				Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
				If pi.CanRead Then
					Dim val As Object = pi.GetValue(item, Nothing)
					Select Case test.Comparison
						Case Comparison.Equals
							' This uses the boxed property value's own Equals, so the types must
							' match as well as the values. An Integer property compared with a
							' Long 5 or the string "5" counts as unequal, and the item is removed.
							If Not val.Equals(test.ParameterValue) Then
								shouldRemove = True
							End If
					End Select
				End If
				' Exit For stops testing further criteria once the item is gone, so one item is
				' never removed twice.
				If shouldRemove Then
					Me.Remove(item)
					Exit For
				End If
			Next
		Next
		' Returns the same instance filtered in place, so calls can be chained. The removed items
		' are not kept anywhere.
		Return Me
	End Function

End Class
''' <summary>
''' This is an ActiveRecord class which wraps the M_MatriculaTransferida table.
''' </summary>
<Serializable> _
Public Class MatriculaTransferida
	Inherits ActiveRecord(Of MatriculaTransferida)
	#Region ".ctors and Default Settings"

	''' <summary>
	''' Builds a new record: it applies the defaults from SetDefaults, then marks the object new so
	''' that a later Save inserts a row.
	''' </summary>
	Public Sub New()
		Me.SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub


	''' <summary>
	''' When useDatabaseDefaults is True, ForceDefaults supplies the values. When it is False, no
	''' default step runs at all, unlike the parameterless constructor, which always calls
	''' SetDefaults.
	''' </summary>
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
		Me.SetSQLProps()
		If useDatabaseDefaults Then
			ForceDefaults()
		End If
		MarkNew()
	End Sub

	Private Sub InitSetDefaults()
		SetDefaults()
	End Sub

	''' <summary>
	''' Loads an existing row by its primary key value, after the defaults have been set.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		Me.SetSQLProps()
		InitSetDefaults()
		LoadByKey(keyID)
	End Sub

	''' <summary>
	''' Loads the row whose column matches columnValue. Pass the database column name, for example
	''' Columns.CodigoEscola.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		Me.SetSQLProps()
		InitSetDefaults()
		LoadByParam(columnName,columnValue)
	End Sub

	''' <summary>
	''' Only forwards to GetTableSchema. That method does its work only while IsSchemaInitialized is
	''' false, so calling it from every constructor is cheap after the first time.
	''' </summary>
	Protected Shared Sub SetSQLProps()
		GetTableSchema()
	End Sub

	#End Region

	#Region "Schema and Query Accessor"
	Public Shared ReadOnly Property Schema() As TableSchema.Table
	Get
		' Builds the schema lazily, so shared members such as CreateQuery and the typed column
		' accessors work even before any instance has been constructed.
		If BaseSchema Is Nothing Then
			SetSQLProps()
		End If
		Return BaseSchema
	End Get
	End Property

	Private Shared Sub GetTableSchema() 
		If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_MatriculaTransferida", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
			'columns
			
			Dim colvarPk_MatriculaTransferida As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			' The key column is auto-increment, so the database assigns it. Insert never sets it,
			' while Update sets it to choose which row is written.
			colvarPk_MatriculaTransferida.ColumnName = "PK_MatriculaTransferida"
			colvarPk_MatriculaTransferida.DataType = DbType.Int32
			colvarPk_MatriculaTransferida.MaxLength = 0
			colvarPk_MatriculaTransferida.AutoIncrement = True
			colvarPk_MatriculaTransferida.IsNullable = False
			colvarPk_MatriculaTransferida.IsPrimaryKey = True
			colvarPk_MatriculaTransferida.IsForeignKey = False
			colvarPk_MatriculaTransferida.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarPk_MatriculaTransferida)
			
			Dim colvarFk_Matricula As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			' FK_Matricula and FK_TipologiaEscolaMISI are nullable integers. IsForeignKey is
			' False, so this schema declares no relationship for them.
			colvarFk_Matricula.ColumnName = "FK_Matricula"
			colvarFk_Matricula.DataType = DbType.Int32
			colvarFk_Matricula.MaxLength = 0
			colvarFk_Matricula.AutoIncrement = False
			colvarFk_Matricula.IsNullable = True
			colvarFk_Matricula.IsPrimaryKey = False
			colvarFk_Matricula.IsForeignKey = False
			colvarFk_Matricula.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarFk_Matricula)
			
			Dim colvarFk_TipologiaEscolaMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarFk_TipologiaEscolaMISI.ColumnName = "FK_TipologiaEscolaMISI"
			colvarFk_TipologiaEscolaMISI.DataType = DbType.Int32
			colvarFk_TipologiaEscolaMISI.MaxLength = 0
			colvarFk_TipologiaEscolaMISI.AutoIncrement = False
			colvarFk_TipologiaEscolaMISI.IsNullable = True
			colvarFk_TipologiaEscolaMISI.IsPrimaryKey = False
			colvarFk_TipologiaEscolaMISI.IsForeignKey = False
			colvarFk_TipologiaEscolaMISI.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarFk_TipologiaEscolaMISI)
			
			Dim colvarCodigoEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			' CodigoEscola and NomeEscola are AnsiString, which maps to non-Unicode text, and each
			' holds up to 255 characters.
			colvarCodigoEscola.ColumnName = "CodigoEscola"
			colvarCodigoEscola.DataType = DbType.AnsiString
			colvarCodigoEscola.MaxLength = 255
			colvarCodigoEscola.AutoIncrement = False
			colvarCodigoEscola.IsNullable = True
			colvarCodigoEscola.IsPrimaryKey = False
			colvarCodigoEscola.IsForeignKey = False
			colvarCodigoEscola.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarCodigoEscola)
			
			Dim colvarNomeEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarNomeEscola.ColumnName = "NomeEscola"
			colvarNomeEscola.DataType = DbType.AnsiString
			colvarNomeEscola.MaxLength = 255
			colvarNomeEscola.AutoIncrement = False
			colvarNomeEscola.IsNullable = True
			colvarNomeEscola.IsPrimaryKey = False
			colvarNomeEscola.IsForeignKey = False
			colvarNomeEscola.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarNomeEscola)
			
			Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarCreatedOn.ColumnName = "CreatedOn"
			' The audit date columns CreatedOn and ModifiedOn are nullable. Their properties hide
			' the null behind a fixed fallback value.
			colvarCreatedOn.DataType = DbType.DateTime
			colvarCreatedOn.MaxLength = 0
			colvarCreatedOn.AutoIncrement = False
			colvarCreatedOn.IsNullable = True
			colvarCreatedOn.IsPrimaryKey = False
			colvarCreatedOn.IsForeignKey = False
			colvarCreatedOn.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarCreatedOn)
			
			Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarCreatedBy.ColumnName = "CreatedBy"
			colvarCreatedBy.DataType = DbType.AnsiString
			' CreatedBy and ModifiedBy allow 50 characters. They are set explicitly by callers,
			' separately from the user name passed to Save.
			colvarCreatedBy.MaxLength = 50
			colvarCreatedBy.AutoIncrement = False
			colvarCreatedBy.IsNullable = True
			colvarCreatedBy.IsPrimaryKey = False
			colvarCreatedBy.IsForeignKey = False
			colvarCreatedBy.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarCreatedBy)
			
			Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarModifiedOn.ColumnName = "ModifiedOn"
			colvarModifiedOn.DataType = DbType.DateTime
			colvarModifiedOn.MaxLength = 0
			colvarModifiedOn.AutoIncrement = False
			colvarModifiedOn.IsNullable = True
			colvarModifiedOn.IsPrimaryKey = False
			colvarModifiedOn.IsForeignKey = False
			colvarModifiedOn.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarModifiedOn)
			
			Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
			colvarModifiedBy.ColumnName = "ModifiedBy"
			colvarModifiedBy.DataType = DbType.AnsiString
			colvarModifiedBy.MaxLength = 50
			colvarModifiedBy.AutoIncrement = False
			colvarModifiedBy.IsNullable = True
			colvarModifiedBy.IsPrimaryKey = False
			colvarModifiedBy.IsForeignKey = False
			colvarModifiedBy.IsReadOnly = False
			
			schemaTable.Columns.Add(colvarModifiedBy)
			
			' BaseSchema is set before the schema is registered. From this point on, Schema
			' returns it without calling SetSQLProps again.
			BaseSchema = schemaTable
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaTransferida",schemaTable)
		End If
	End Sub
	
	Public Shared Function CreateQuery() As Query
		' Going through Schema rather than BaseSchema guarantees the table schema exists before
		' the query is built.
		Return New Query(Schema)
	End Function
	
	#End Region
	
	#Region "Props"
	  
		<XmlAttribute("Pk_MatriculaTransferida")> _
		Public Property Pk_MatriculaTransferida() As Integer
			Get
				' Read as a plain Integer with no null handling, because the key column is
				' declared not nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaTransferida)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_MatriculaTransferida, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_Matricula")> _
		Public Property Fk_Matricula() As Integer
			Get
				Dim varFk_Matricula As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula)
                ' A null FK_Matricula reads as 0, so a stored 0 and a null look the same here. Use
                ' Fk_MatriculaHasValue to tell them apart.
                If (varFk_Matricula Is Nothing) Then Return 0 Else Return varFk_Matricula.Value
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Matricula, value)
			End Set
		End Property
		''' <summary>
		''' Reports whether the column is non-null. Setting it to False writes Nothing, which stores
		''' null. Setting it to True on a null column stores 0. Setting it to True when a value
		''' already exists leaves that value unchanged.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MatriculaHasValue() As Boolean
			Get
				Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula) IsNot Nothing
			End Get
			Set(ByVal value As Boolean)
				Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Matricula)
				If Not value Then
					SetColumnValue(Columns.Fk_Matricula, Nothing)
				ElseIf value And (valueInDb Is Nothing) Then
					SetColumnValue(Columns.Fk_Matricula, 0)
				End If
			End Set
		End Property
		  
		<XmlAttribute("Fk_TipologiaEscolaMISI")> _
		Public Property Fk_TipologiaEscolaMISI() As Integer
			Get
				Dim varFk_TipologiaEscolaMISI As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipologiaEscolaMISI)
                ' Same rule as Fk_Matricula: a null reads as 0, and Fk_TipologiaEscolaMISIHasValue
                ' distinguishes the two cases.
                If (varFk_TipologiaEscolaMISI Is Nothing) Then Return 0 Else Return varFk_TipologiaEscolaMISI.Value
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_TipologiaEscolaMISI, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property Fk_TipologiaEscolaMISIHasValue() As Boolean
			Get
				Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipologiaEscolaMISI) IsNot Nothing
			End Get
			Set(ByVal value As Boolean)
				Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipologiaEscolaMISI)
				If Not value Then
					SetColumnValue(Columns.Fk_TipologiaEscolaMISI, Nothing)
				ElseIf value And (valueInDb Is Nothing) Then
					SetColumnValue(Columns.Fk_TipologiaEscolaMISI, 0)
				End If
			End Set
		End Property
		  
		<XmlAttribute("CodigoEscola")> _
		Public Property CodigoEscola() As String
			Get
				' Returns the stored string as it is, which may be Nothing, because the column is
				' nullable and no fallback is applied.
				Return GetColumnValue(Of String)(Columns.CodigoEscola)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CodigoEscola, value)
			End Set
		End Property
		  
		<XmlAttribute("NomeEscola")> _
		Public Property NomeEscola() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeEscola)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeEscola, value)
			End Set
		End Property
		  
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				Dim varCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                ' A null CreatedOn reads as the fixed year-1900 value, which is the same value
                ' that setting CreatedOnHasValue to True writes. Check CreatedOnHasValue rather
                ' than comparing dates.
                If (varCreatedOn Is Nothing) Then Return New DateTime(1900, 1, 1) Else Return varCreatedOn.Value
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) IsNot Nothing
			End Get
			Set(ByVal value As Boolean)
				Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And (valueInDb Is Nothing) Then
					' Turning HasValue on for a null date stores the same year-1900 fallback that
					' the getter returns for null.
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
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
				Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' ModifiedOn follows the same null fallback as CreatedOn, and ModifiedOnHasValue
                ' tells null apart from the fallback.
                If (varModifiedOn Is Nothing) Then Return New DateTime(1900, 1, 1) Else Return varModifiedOn.Value
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) IsNot Nothing
			End Get
			Set(ByVal value As Boolean)
				Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And (valueInDb Is Nothing) Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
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
	
	#Region "ObjectDataSource support"
	
	''' <summary>
	''' Inserts a record, can be used with the Object Data Source
	''' </summary>
	Public Shared Sub Insert(ByVal varFk_Matricula As Integer, ByVal varFk_TipologiaEscolaMISI As Integer, ByVal varCodigoEscola As String, ByVal varNomeEscola As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
		' Uses the parameterless constructor, so the record is marked new and defaults run before
		' the arguments overwrite them. Because every column is assigned, the nullable integer
		' columns are saved as 0, never as null.
		Dim item As MatriculaTransferida = New MatriculaTransferida()
		item.Fk_Matricula = varFk_Matricula
		item.Fk_TipologiaEscolaMISI = varFk_TipologiaEscolaMISI
		item.CodigoEscola = varCodigoEscola
		item.NomeEscola = varNomeEscola
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		' Outside a web request HttpContext.Current is Nothing, so the name comes from the
		' thread's current principal instead.
		If HttpContext.Current IsNot Nothing Then
			item.Save(HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	''' <summary>
	''' Updates a record, can be used with the Object Data Source
	''' </summary>
	Public Shared Sub Update(ByVal varPk_MatriculaTransferida As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_TipologiaEscolaMISI As Integer, ByVal varCodigoEscola As String, ByVal varNomeEscola As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
		' Does not load the existing row first. Every column is overwritten from the arguments, so
		' any value the caller omits is replaced, for example with Nothing for strings.
		Dim item As MatriculaTransferida = New MatriculaTransferida()
		item.Pk_MatriculaTransferida = varPk_MatriculaTransferida
		item.Fk_Matricula = varFk_Matricula
		item.Fk_TipologiaEscolaMISI = varFk_TipologiaEscolaMISI
		item.CodigoEscola = varCodigoEscola
		item.NomeEscola = varNomeEscola
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		' Without this line the object from the parameterless constructor is still marked new, and
		' Save would insert a second row instead of updating the row with this key.
		item.IsNew = False
		If HttpContext.Current IsNot Nothing Then
			item.Save(HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	#End Region
	
	#Region "Typed Columns"
	
	Public Shared ReadOnly Property Pk_MatriculaTransferidaColumn() As TableSchema.TableColumn
		Get
			' The indexes 0 to 8 follow the order of the Columns.Add calls in GetTableSchema.
			' Reordering those calls changes which column each accessor returns.
			Return Schema.Columns(0)
		End Get
	End Property
	
	Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(1)
		End Get
	End Property
	
	Public Shared ReadOnly Property Fk_TipologiaEscolaMISIColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(2)
		End Get
	End Property
	
	Public Shared ReadOnly Property CodigoEscolaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(3)
		End Get
	End Property
	
	Public Shared ReadOnly Property NomeEscolaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(4)
		End Get
	End Property
	
	Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(5)
		End Get
	End Property
	
	Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(6)
		End Get
	End Property
	
	Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(7)
		End Get
	End Property
	
	Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(8)
		End Get
	End Property
	
	#End Region
	
	#Region "Columns Struct"
	''' <summary>
	''' Holds the database column names used by the properties and by LoadByParam. Filter matches
	''' names against property names ignoring case, so "PK_MatriculaTransferida" still finds the
	''' Pk_MatriculaTransferida property.
	''' </summary>
	Public Structure Columns
		
		 Dim x As Integer
		 Shared Pk_MatriculaTransferida As String = "PK_MatriculaTransferida"
		 Shared Fk_Matricula As String = "FK_Matricula"
		 Shared Fk_TipologiaEscolaMISI As String = "FK_TipologiaEscolaMISI"
		 Shared CodigoEscola As String = "CodigoEscola"
		 Shared NomeEscola As String = "NomeEscola"
		 Shared CreatedOn As String = "CreatedOn"
		 Shared CreatedBy As String = "CreatedBy"
		 Shared ModifiedOn As String = "ModifiedOn"
		 Shared ModifiedBy As String = "ModifiedBy"
	End Structure
	
	#End Region	
	
End Class
End Namespace
