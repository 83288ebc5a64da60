' Pairs an active-record entity for the D_Licenca table in schema dbo with a collection type that
' prunes its loaded items in memory. The entity builds its table schema once, registers it with
' the "SubSonicProvider" provider, and every constructor and shared accessor goes through that
' schema. Column values flow through the inherited column store. The nullable FK_Escola and date
' columns are exposed as plain values that fall back to 0 or 1 January 1900, each with a HasValue
' flag. Shared Insert and Update fill a fresh instance from their arguments and save it under the
' current web or thread user name.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
''' Strongly-typed collection for the Licenca class.
''' </summary>
<Serializable> _
Public Class LicencaCollection
	Inherits ActiveList(Of Licenca, LicencaCollection)

	Public Sub New()
	End Sub
	''' <summary>
	''' Filters an existing collection based on the set criteria. This is an in-memory filter
	''' </summary>
	''' <returns>LicencaCollection</returns>
	Public Function Filter() As LicencaCollection
		' Walks from the last index down so that removing an item does not shift positions still
		' to be visited. With three items, indices 2, 1 and 0 are checked, and removing the item
		' at 1 does not skip the one at 0. An item survives only if it satisfies every Equals
		' criterion held in the inherited wheres list.
		For i As Integer = Me.Count - 1 To 0 Step -1
			Dim item As Licenca = Me(i)
			For Each where As SubSonic.Where In wheres
				' This flag is reset for each criterion, and True means this criterion rejects the
				' item.
				Dim comparison As Boolean = False
				' The criterion's column name is matched case-insensitively against public
				' instance properties, so "pk_licenca" finds Pk_Licenca. The name must therefore
				' be a property name of Licenca.
				Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
				If prop.CanRead Then
					Dim compare As Object = prop.GetValue(item, Nothing)
					' Only Equals is evaluated. Any other comparison leaves the flag False, so
					' such a criterion never removes an item.
					Select Case where.Comparison
						Case SubSonic.Comparison.Equals
							' Equals is called on the boxed property value, so the criterion value
							' must have the same type to match. For example, a boxed Integer 5 is
							' not equal to a Long 5.
							If Not compare.Equals(where.ParameterValue) Then
								comparison = True
							End If
					End Select
				End If
				' The first failing criterion removes the item and exits the inner loop, so later
				' criteria are not checked against an item that is already gone.
				If comparison Then
					Me.Remove(item)
					Exit For
				End If
			Next
		Next
		' Returns the same instance it changed, so the original collection has been filtered in
		' place.
		Return Me
	End Function

End Class


''' <summary>
''' <para>The DAL Object/Entity for the D_Licenca table.</para>
''' </summary>
<Serializable> _
Public Class Licenca
	Inherits ActiveRecord(Of Licenca)

#Region "Constructors"
	''' <summary>
	''' Order matters: the schema must exist before defaults are applied, and MarkNew makes a later
	''' Save insert rather than update.
	''' </summary>
	Public Sub New()
		Me.SetSQLProps()
		Me.InitSetDefaults()
		Me.MarkNew()
	End Sub
	''' <summary>
	''' True takes defaults from ForceDefaults. False skips every defaults step before the record is
	''' marked new.
	''' </summary>
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
		Me.SetSQLProps()
		If useDatabaseDefaults Then
			Me.ForceDefaults()
		End If
		Me.MarkNew()
	End Sub

	Private Sub InitSetDefaults()
		SetDefaults()
	End Sub

	''' <summary>
	''' Loads the row whose PK_Licenca equals keyID. This path does not call MarkNew.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		Me.SetSQLProps()
		Me.InitSetDefaults()
		Me.LoadByKey(keyID)
	End Sub

	''' <summary>
	''' Loads by any column name and value. The constants in Columns give the exact database names.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		Me.SetSQLProps()
		Me.InitSetDefaults()
		Me.LoadByParam(columnName,columnValue)
	End Sub

#End Region

#Region "Schema and Query Accessor"
	Protected Shared Sub SetSQLProps()
		GetTableSchema()
	End Sub

	Public Shared ReadOnly Property Schema() As TableSchema.Table
		Get
			' Shared members such as CreateQuery and the typed column accessors can run before any
			' constructor, so the schema is built on demand here.
			If BaseSchema Is Nothing Then
				SetSQLProps()
			End If
			Return BaseSchema
		End Get
	End Property

	Private Shared Sub GetTableSchema()

		' Runs the build only once. Later calls reuse BaseSchema and the earlier provider
		' registration.
		If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema As TableSchema.Table
			' Must use the same table and provider names as the AddSchema call below, so that
			' queries by table name find this definition.
			schema = New TableSchema.Table("D_Licenca", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection
			schema.SchemaName = "dbo"
			'columns

			Dim colvarPk_Licenca As New TableSchema.TableColumn(schema)
			' Add order sets the indices in the Typed Columns region: PK 0, FK_Escola 1, Licenca
			' 2, CreatedOn 3, CreatedBy 4, ModifiedOn 5, ModifiedBy 6.
			colvarPk_Licenca.ColumnName = "PK_Licenca"
			colvarPk_Licenca.DataType = DbType.Int32
			colvarPk_Licenca.MaxLength = 0
			' The database generates this identity value on insert, so Insert leaves it unset.
			colvarPk_Licenca.AutoIncrement = True
			colvarPk_Licenca.IsNullable = False
			colvarPk_Licenca.IsPrimaryKey = True
			colvarPk_Licenca.IsForeignKey = False
			colvarPk_Licenca.IsReadOnly = False
		
			schema.Columns.Add(colvarPk_Licenca)
		
			Dim colvarFk_Escola As New TableSchema.TableColumn(schema)
			colvarFk_Escola.ColumnName = "FK_Escola"
			colvarFk_Escola.DataType = DbType.Int32
			colvarFk_Escola.MaxLength = 0
			colvarFk_Escola.AutoIncrement = False
			colvarFk_Escola.IsNullable = True
			colvarFk_Escola.IsPrimaryKey = False
			colvarFk_Escola.IsForeignKey = False
			colvarFk_Escola.IsReadOnly = False
		
			schema.Columns.Add(colvarFk_Escola)
		
			Dim colvarLicenca As New TableSchema.TableColumn(schema)
			colvarLicenca.ColumnName = "Licenca"
			colvarLicenca.DataType = DbType.AnsiString
			' The length is Int32.MaxValue, the largest value MaxLength can hold.
			colvarLicenca.MaxLength = 2147483647
			colvarLicenca.AutoIncrement = False
			colvarLicenca.IsNullable = True
			colvarLicenca.IsPrimaryKey = False
			colvarLicenca.IsForeignKey = False
			colvarLicenca.IsReadOnly = False
		
			schema.Columns.Add(colvarLicenca)
		
			Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
			colvarCreatedOn.ColumnName = "CreatedOn"
			colvarCreatedOn.DataType = DbType.DateTime
			colvarCreatedOn.MaxLength = 0
			colvarCreatedOn.AutoIncrement = False
			colvarCreatedOn.IsNullable = True
			colvarCreatedOn.IsPrimaryKey = False
			colvarCreatedOn.IsForeignKey = False
			colvarCreatedOn.IsReadOnly = False
		
			schema.Columns.Add(colvarCreatedOn)
		
			Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
			colvarCreatedBy.ColumnName = "CreatedBy"
			colvarCreatedBy.DataType = DbType.AnsiString
			' The CreatedBy and ModifiedBy name columns are limited to 50 characters.
			colvarCreatedBy.MaxLength = 50
			colvarCreatedBy.AutoIncrement = False
			colvarCreatedBy.IsNullable = True
			colvarCreatedBy.IsPrimaryKey = False
			colvarCreatedBy.IsForeignKey = False
			colvarCreatedBy.IsReadOnly = False
		
			schema.Columns.Add(colvarCreatedBy)
		
			Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
			colvarModifiedOn.ColumnName = "ModifiedOn"
			colvarModifiedOn.DataType = DbType.DateTime
			colvarModifiedOn.MaxLength = 0
			colvarModifiedOn.AutoIncrement = False
			colvarModifiedOn.IsNullable = True
			colvarModifiedOn.IsPrimaryKey = False
			colvarModifiedOn.IsForeignKey = False
			colvarModifiedOn.IsReadOnly = False
		
			schema.Columns.Add(colvarModifiedOn)
		
			Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
			colvarModifiedBy.ColumnName = "ModifiedBy"
			colvarModifiedBy.DataType = DbType.AnsiString
			colvarModifiedBy.MaxLength = 50
			colvarModifiedBy.AutoIncrement = False
			colvarModifiedBy.IsNullable = True
			colvarModifiedBy.IsPrimaryKey = False
			colvarModifiedBy.IsForeignKey = False
			colvarModifiedBy.IsReadOnly = False
		
			schema.Columns.Add(colvarModifiedBy)
		
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("D_Licenca",schema)
		End If
	End Sub


	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
#End Region


#Region "Columns Struct"
		''' <summary>
		''' The Licenca column's constant is named LicencaX, matching its property. The field x
		''' satisfies VB's requirement that a structure have an instance member.
		''' </summary>
		Structure Columns

			dim x as integer
		 Public Shared Pk_Licenca As String = "PK_Licenca"
		 Public Shared Fk_Escola As String = "FK_Escola"
		 Public Shared LicencaX As String = "Licenca"
		 Public Shared CreatedOn As String = "CreatedOn"
		 Public Shared CreatedBy As String = "CreatedBy"
		 Public Shared ModifiedOn As String = "ModifiedOn"
		 Public Shared ModifiedBy As String = "ModifiedBy"

		End Structure
#End Region

#Region "Props"
  
		 <XmlAttribute("Pk_Licenca")> _
	Public Property Pk_Licenca As Integer 
		Get

				Return GetColumnValue(Of Integer)(Columns.Pk_Licenca)
		  End Get
		Set(value As Integer)
			 SetColumnValue(Columns.Pk_Licenca,value)
		End Set
   End Property
  
		 <XmlAttribute("Fk_Escola")> _
	Public Property Fk_Escola As Integer 
		Get
			 ' A null FK_Escola reads as 0. Use Fk_EscolaHasValue to tell null apart from a stored
			 ' 0.
			 Dim varDefault = getColumnValue(Of system.nullable(Of Integer))(Columns.Fk_Escola)
			Return If (varDefault.HasValue,varDefault.Value, 0)
		  End Get
		Set(value As Integer)
			 SetColumnValue(Columns.Fk_Escola,value)
		End Set
   End Property

		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue() As Boolean 
			Get
				Dim varResult As Boolean
				Dim varDefault = getColumnValue(Of system.nullable(Of Integer))(Columns.Fk_Escola)
				If varDefault.HasValue  Then 
					varResult = true
				Else 
					varResult = false
				End If
				Return varResult 
			End Get
			Set(value As Boolean)
				Dim varCurrent = getColumnValue(Of system.nullable(Of Integer))(Columns.Fk_Escola)
				' False writes null. True writes 0 only when the column is null, so an existing
				' FK_Escola such as 12 is kept.
				If value = false then
					SetColumnValue(Columns.Fk_Escola, nothing)
				Else
					If(value and varCurrent.HasValue = false) then SetColumnValue(Columns.Fk_Escola, 0)
				end if
			End Set
		End Property
  
   <XmlAttribute("LicencaX")> _
	Public Property LicencaX As String 
		Get

				Return GetColumnValue(Of String)(Columns.LicencaX)
		  End Get
		Set(value As String)
			 SetColumnValue(Columns.LicencaX,value)
		End Set
   End Property
  
		 <XmlAttribute("CreatedOn")> _
	Public Property CreatedOn As datetime 
		Get
			 Dim varDefault = getColumnValue(Of system.nullable(Of datetime))(Columns.CreatedOn)
			' A null CreatedOn reads as 1 January 1900, the same value CreatedOnHasValue writes
			' when it fills a null column.
			Return If (varDefault.HasValue,varDefault.Value, new datetime(1900, 1, 1))
		  End Get
		Set(value As datetime)
			 SetColumnValue(Columns.CreatedOn,value)
		End Set
   End Property

		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean 
			Get
				Dim varResult As Boolean
				Dim varDefault = getColumnValue(Of system.nullable(Of datetime))(Columns.CreatedOn)
				If varDefault.HasValue  Then 
					varResult = true
				Else 
					varResult = false
				End If
				Return varResult 
			End Get
			Set(value As Boolean)
				Dim varCurrent = getColumnValue(Of system.nullable(Of datetime))(Columns.CreatedOn)
				' False writes null. True fills only a null CreatedOn with 1900-01-01.
				If value = false then
					SetColumnValue(Columns.CreatedOn, nothing)
				Else
					If(value and varCurrent.HasValue = false) then SetColumnValue(Columns.CreatedOn, new datetime(1900, 1, 1))
				end If
			End Set
		End Property
  
   <XmlAttribute("CreatedBy")> _
	Public Property CreatedBy As String 
		Get

				Return GetColumnValue(Of String)(Columns.CreatedBy)
		  End Get
		Set(value As String)
			 SetColumnValue(Columns.CreatedBy,value)
		End Set
   End Property
  
		 <XmlAttribute("ModifiedOn")> _
	Public Property ModifiedOn As datetime 
		Get
			 Dim varDefault = getColumnValue(Of system.nullable(Of datetime))(Columns.ModifiedOn)
			' ModifiedOn uses the same 1900-01-01 fallback as CreatedOn.
			Return If (varDefault.HasValue,varDefault.Value, new datetime(1900, 1, 1))
		  End Get
		Set(value As datetime)
			 SetColumnValue(Columns.ModifiedOn,value)
		End Set
   End Property

		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean 
			Get
				Dim varResult As Boolean
				Dim varDefault = getColumnValue(Of system.nullable(Of datetime))(Columns.ModifiedOn)
				If varDefault.HasValue  Then 
					varResult = true
				Else 
					varResult = false
				End If
				Return varResult 
			End Get
			Set(value As Boolean)
				Dim varCurrent = getColumnValue(Of system.nullable(Of datetime))(Columns.ModifiedOn)
				' False writes null. True keeps an existing ModifiedOn and fills a null one with
				' 1900-01-01.
				If value = false then
					SetColumnValue(Columns.ModifiedOn, nothing)
				Else
					If(value and varCurrent.HasValue = false) then SetColumnValue(Columns.ModifiedOn, new datetime(1900, 1, 1))
				end If
			End Set
		End Property
  
   <XmlAttribute("ModifiedBy")> _
	Public Property ModifiedBy As String 
		Get

				Return GetColumnValue(Of String)(Columns.ModifiedBy)
		  End Get
		Set(value As String)
			 SetColumnValue(Columns.ModifiedBy,value)
		End Set
   End Property
  

#End Region

#Region "Shared Create/Update/Delete/GetRecord"

	''' <summary>
	''' Creates a record
	''' </summary>
	''' <param name="varFk_Escola"></param>
	''' <param name="varLicencaX"></param>
	''' <param name="varCreatedOn"></param>
	''' <param name="varCreatedBy"></param>
	''' <param name="varModifiedOn"></param>
	''' <param name="varModifiedBy"></param>
	Public Shared Sub Insert( varFk_Escola as Integer , varLicencaX as String , varCreatedOn as DateTime , varCreatedBy as String , varModifiedOn as DateTime , varModifiedBy as String)
	
		' The new record is flagged new, so Save inserts it. All six arguments are written, so
		' FK_Escola and both dates cannot be left null through this helper.
		Dim item As New Licenca()
		
		item.Fk_Escola = varFk_Escola

		item.LicencaX = varLicencaX

		item.CreatedOn = varCreatedOn

		item.CreatedBy = varCreatedBy

		item.ModifiedOn = varModifiedOn

		item.ModifiedBy = varModifiedBy

	
		' HttpContext.Current is Nothing outside a web request, and the thread's principal then
		' supplies the user name passed to Save.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	''' <summary>
	''' Updates a record
	''' </summary>
	''' <param name="varPk_Licenca"></param>
	''' <param name="varFk_Escola"></param>
	''' <param name="varLicencaX"></param>
	''' <param name="varCreatedOn"></param>
	''' <param name="varCreatedBy"></param>
	''' <param name="varModifiedOn"></param>
	''' <param name="varModifiedBy"></param>
	Public Shared Sub Update( varPk_Licenca as Integer , varFk_Escola as Integer , varLicencaX as String , varCreatedOn as DateTime , varCreatedBy as String , varModifiedOn as DateTime , varModifiedBy as String)
	
		' A detached record is filled from the arguments without loading the row, so CreatedOn and
		' CreatedBy are overwritten with whatever the caller passes.
		Dim item As New Licenca()
		
		item.Pk_Licenca = varPk_Licenca
		
		item.Fk_Escola = varFk_Escola
		
		item.LicencaX = varLicencaX
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		' With IsNew False, Save updates the row keyed by varPk_Licenca instead of inserting.
		item.IsNew = false
		
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
#End Region

#Region "Typed Columns"


		Public Shared ReadOnly Property Pk_LicencaColumn() As TableSchema.TableColumn
			Get
				' Index 0 depends on the add order in GetTableSchema, as does each accessor below,
				' up to ModifiedBy at index 6.
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property LicencaXColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property


#End Region

End Class

End Namespace
