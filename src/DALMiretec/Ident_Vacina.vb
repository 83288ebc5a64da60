' Maps rows of the Ident_Vacinas table, reached through the provider named
' SubSonicProviderMiretec, to an ActiveRecord object with one typed property per column. The table
' schema is built once, lazily, by GetTableSchema and registered with the provider; constructors,
' Schema and CreateQuery all trigger that build. The properties read and write column values by
' the names in the nested Columns structure. Ident_VacinaController wraps selects, deletes,
' inserts and updates for data-bound pages, and its write methods, like the Shared Insert and
' Update, fill a fresh object and call Save with the current user's name.
#Region " Namespace dependencies "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
#End Region

Namespace DALMiretec

#Region " Ident_Vacina "

	''' <summary>
	''' ActiveRecord class which wraps the Ident_Vacinas table.
	''' </summary>
	<Serializable()> _
	Public Class Ident_Vacina
        Inherits ActiveRecord(Of Ident_Vacina)
		#Region ".ctors and Default Settings"

		''' <summary>
		''' Builds the schema first so the column lookups made by SetDefaults can succeed, then
		''' applies the base class's defaults, and finally marks the object as new so that Save
		''' inserts a row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' Unlike the parameterless constructor, this one applies no defaults unless
		''' useDatabaseDefaults is True, in which case ForceDefaults is used; the object is marked
		''' new either way.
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
		''' Loads the row whose primary key equals keyID, after the schema and defaults are in
		''' place.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads a row by matching one column, named by columnName, to columnValue.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Called by every constructor and by Schema; it does nothing after the first build,
		''' because GetTableSchema checks IsSchemaInitialized.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

		#End Region

		#Region "Schema Accessor"

		''' <summary>
		''' Builds the schema on first access when BaseSchema is still Nothing, so shared callers
		''' such as CreateQuery and the controller's queries work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property

		''' <summary>
		''' The columns are added in a fixed order, and the XxxColumn properties below read them by
		''' position 0 to 5, so inserting a column anywhere but the end shifts every later index.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As New TableSchema.Table("Ident_Vacinas", TableType.Table, DataService.GetInstance("SubSonicProviderMiretec"))
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns

				Dim colvarId_Vacina As New TableSchema.TableColumn(schemaTable)
				colvarId_Vacina.ColumnName = "ID_Vacina"
				colvarId_Vacina.DataType = DbType.Int32
				colvarId_Vacina.MaxLength = 0
				' The database assigns ID_Vacina on insert, so both Insert methods leave it unset.
				colvarId_Vacina.AutoIncrement = True
				colvarId_Vacina.IsNullable = false
				colvarId_Vacina.IsPrimaryKey = true
				colvarId_Vacina.IsForeignKey = false
				colvarId_Vacina.IsReadOnly = false

				schemaTable.Columns.Add(colvarId_Vacina)

				Dim colvarVacina As New TableSchema.TableColumn(schemaTable)
				colvarVacina.ColumnName = "Vacina"
				' AnsiString maps to a non-Unicode string column, limited here to 50 characters.
				colvarVacina.DataType = DbType.AnsiString
				colvarVacina.MaxLength = 50
				colvarVacina.AutoIncrement = False
				colvarVacina.IsNullable = True
				colvarVacina.IsPrimaryKey = False
				colvarVacina.IsForeignKey = False
				colvarVacina.IsReadOnly = False

				schemaTable.Columns.Add(colvarVacina)

				Dim colvarObrigatoria As New TableSchema.TableColumn(schemaTable)
				colvarObrigatoria.ColumnName = "Obrigatoria"
				colvarObrigatoria.DataType = DbType.Boolean
				colvarObrigatoria.MaxLength = 0
				colvarObrigatoria.AutoIncrement = False
				colvarObrigatoria.IsNullable = False
				colvarObrigatoria.IsPrimaryKey = False
				colvarObrigatoria.IsForeignKey = False
				colvarObrigatoria.IsReadOnly = False
				' The default is a SQL Server expression string, not a Boolean value; the column
				' is also not nullable, so a row always has a value.
				colvarObrigatoria.DefaultSetting = "((0))"

				schemaTable.Columns.Add(colvarObrigatoria)

				Dim colvarId_Utilizador As New TableSchema.TableColumn(schemaTable)
				colvarId_Utilizador.ColumnName = "ID_Utilizador"
				colvarId_Utilizador.DataType = DbType.Int32
				colvarId_Utilizador.MaxLength = 0
				colvarId_Utilizador.AutoIncrement = False
				colvarId_Utilizador.IsNullable = True
				colvarId_Utilizador.IsPrimaryKey = False
				colvarId_Utilizador.IsForeignKey = False
				colvarId_Utilizador.IsReadOnly = False
                ' The column is nullable yet has the default ((0)); NULL and 0 can therefore both
                ' occur in stored rows.
                colvarId_Utilizador.DefaultSetting = "((0))"

				schemaTable.Columns.Add(colvarId_Utilizador)

				Dim colvarId_Posto As New TableSchema.TableColumn(schemaTable)
				colvarId_Posto.ColumnName = "ID_Posto"
				colvarId_Posto.DataType = DbType.Int32
				colvarId_Posto.MaxLength = 0
				colvarId_Posto.AutoIncrement = False
				colvarId_Posto.IsNullable = True
				colvarId_Posto.IsPrimaryKey = False
				colvarId_Posto.IsForeignKey = False
				colvarId_Posto.IsReadOnly = False
                colvarId_Posto.DefaultSetting = "((0))"

				schemaTable.Columns.Add(colvarId_Posto)

				Dim colvarData_Hora_Alt As New TableSchema.TableColumn(schemaTable)
				colvarData_Hora_Alt.ColumnName = "Data_Hora_Alt"
				colvarData_Hora_Alt.DataType = DbType.DateTime
				colvarData_Hora_Alt.MaxLength = 0
				colvarData_Hora_Alt.AutoIncrement = False
				colvarData_Hora_Alt.IsNullable = True
				colvarData_Hora_Alt.IsPrimaryKey = False
				colvarData_Hora_Alt.IsForeignKey = False
				colvarData_Hora_Alt.IsReadOnly = False

				schemaTable.Columns.Add(colvarData_Hora_Alt)

				' BaseSchema is assigned before the provider registration, so Schema returns this
				' table even if registration later fails.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProviderMiretec").AddSchema("Ident_Vacinas",schemaTable)
			End If
		End Sub

		''' <summary>
		''' Reading Schema here builds it if needed, so the returned Query is always bound to this
		''' table.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function

		#End Region

		#Region "Props"

		<XmlAttribute("Id_Vacina")> _
		Public Property Id_Vacina() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Id_Vacina)
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Id_Vacina, Value)
			End Set
		End Property

		<XmlAttribute("Vacina")> _
		Public Property Vacina() As String
			Get
				Return GetColumnValue(Of String)(Columns.Vacina)
			End Get
			Set(ByVal Value As String)
				SetColumnValue(Columns.Vacina, Value)
			End Set
		End Property

		<XmlAttribute("Obrigatoria")> _
		Public Property Obrigatoria() As Boolean
			Get
				Return GetColumnValue(Of Boolean)(Columns.Obrigatoria)
			End Get
			Set(ByVal Value As Boolean)
				SetColumnValue(Columns.Obrigatoria, Value)
			End Set
		End Property

		<XmlAttribute("Id_Utilizador")> _
		Public Property Id_Utilizador() As Integer
			Get
				' A NULL column comes back as 0, so this getter cannot tell NULL from a stored 0;
				' use Id_UtilizadorHasValue for that.
				Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Utilizador)
				If Not temp.HasValue Then
					Return 0
				Else
					Return temp.Value
				End If
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Id_Utilizador, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Id_UtilizadorHasValue() As Boolean
			Get
                Return If(GetColumnValue(Of Integer?)(Columns.Id_Utilizador) Is Nothing, False, True)
            End Get
			Set(ByVal Value As Boolean)
                ' False writes NULL. True writes 0 only when the column is currently NULL, so a
                ' stored 7 stays 7, while NULL becomes 0, matching what the getter already
                ' returned.
                Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Utilizador)
				If Not value Then
					SetColumnValue(Columns.Id_Utilizador, Nothing)
				Else
					If value and temp is nothing then
						SetColumnValue(Columns.Id_Utilizador, 0)
					End If
				End If
			End Set
		End Property

		<XmlAttribute("Id_Posto")> _
		Public Property Id_Posto() As Integer
			Get
				' Same NULL-to-0 rule as Id_Utilizador.
				Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Posto)
				If Not temp.HasValue Then
					Return 0
				Else
					Return temp.Value
				End If
			End Get
			Set(ByVal Value As Integer)
				SetColumnValue(Columns.Id_Posto, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Id_PostoHasValue() As Boolean
			Get
                Return If(GetColumnValue(Of Integer?)(Columns.Id_Posto) Is Nothing, False, True)
            End Get
			Set(ByVal Value As Boolean)
                ' Same rule as Id_UtilizadorHasValue: False stores NULL, and True stores 0 only
                ' over a NULL.
                Dim temp As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Posto)
				If Not value Then
					SetColumnValue(Columns.Id_Posto, Nothing)
				Else
					If value and temp is nothing then
						SetColumnValue(Columns.Id_Posto, 0)
					End If
				End If
			End Set
		End Property

		<XmlAttribute("Data_Hora_Alt")> _
		Public Property Data_Hora_Alt() As DateTime
			Get
                ' NULL is returned as 1 January 1900; the column is read twice, once to test and
                ' once to return.
                Return If(GetColumnValue(Of DateTime?)(Columns.Data_Hora_Alt) Is Nothing, New System.DateTime(1900, 1, 1), GetColumnValue(Of DateTime?)(Columns.Data_Hora_Alt))
            End Get
			Set(ByVal Value As DateTime)
				SetColumnValue(Columns.Data_Hora_Alt, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Data_Hora_AltHasValue() As Boolean
			Get
                Return If(GetColumnValue(Of DateTime?)(Columns.Data_Hora_Alt) Is Nothing, False, True)
            End Get
			Set(ByVal Value As Boolean)
                Dim temp As DateTime? = GetColumnValue(Of DateTime?)(Columns.Data_Hora_Alt)
				If Not value Then
					SetColumnValue(Columns.Data_Hora_Alt, Nothing)
				Else
                    If value And temp Is Nothing Then
                        ' Uses the same 1 January 1900 placeholder the getter returns, so after
                        ' setting this to True, Data_Hora_Alt reads the same as it did while the
                        ' column was NULL.
                        SetColumnValue(Columns.Data_Hora_Alt, New System.DateTime(1900, 1, 1))
                    End If
				End If
			End Set
		End Property

		#End Region

		#Region "Inserts and Updates"

		''' <summary>
		''' Inserts a record, can be used with the Object Data Source 
		''' </summary>
		Public Shared Sub Insert(ByVal varVacina As String,ByVal varObrigatoria As Boolean,ByVal varId_Utilizador As Integer,ByVal varId_Posto As Integer,ByVal varData_Hora_Alt As DateTime)
			' The new object is already marked new by its constructor, so Save inserts it.
			Dim item As New Ident_Vacina()

			item.Vacina = varVacina

			item.Obrigatoria = varObrigatoria

			item.Id_Utilizador = varId_Utilizador

			item.Id_Posto = varId_Posto

			item.Data_Hora_Alt = varData_Hora_Alt

			' Inside a web request the name comes from HttpContext; otherwise it comes from the
			' thread's principal, and in both cases it is passed to Save.
			If System.Web.HttpContext.Current IsNot Nothing Then item.Save(System.Web.HttpContext.Current.User.Identity.Name) Else item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End Sub

		''' <summary>
		''' Updates a record, can be used with the Object Data Source 
		''' </summary>
		Public Shared Sub Update(ByVal varId_Vacina As Integer,ByVal varVacina As String,ByVal varObrigatoria As Boolean,ByVal varId_Utilizador As Integer,ByVal varId_Posto As Integer,ByVal varData_Hora_Alt As DateTime)
			' Overwrites every column of the row with the given key, so passing 0 for
			' Id_Utilizador stores 0, not NULL.
			Dim item As New Ident_Vacina()

			item.Id_Vacina = varId_Vacina

			item.Vacina = varVacina

			item.Obrigatoria = varObrigatoria

			item.Id_Utilizador = varId_Utilizador

			item.Id_Posto = varId_Posto

			item.Data_Hora_Alt = varData_Hora_Alt

			' Clearing IsNew makes Save update the row with varId_Vacina instead of inserting a
			' new one.
			item.IsNew = false
			If System.Web.HttpContext.Current IsNot Nothing Then item.Save(System.Web.HttpContext.Current.User.Identity.Name) Else item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End Sub

		#End Region

		#Region "Columns Struct"
		Public Shared ReadOnly Property Id_VacinaColumn() As TableSchema.TableColumn
			Get
				' The position matches the order in which GetTableSchema adds the columns.
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property VacinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property ObrigatoriaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Hora_AltColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		''' <summary>
		''' The strings are the exact database column names used by every property; the instance
		''' field x exists only because a Structure needs one non-shared member.
		''' </summary>
		Public Structure Columns
			Dim x As Integer
			Public Shared Id_Vacina As String = "ID_Vacina"
			Public Shared Vacina As String = "Vacina"
			Public Shared Obrigatoria As String = "Obrigatoria"
			Public Shared Id_Utilizador As String = "ID_Utilizador"
			Public Shared Id_Posto As String = "ID_Posto"
			Public Shared Data_Hora_Alt As String = "Data_Hora_Alt"
		End Structure

		#End Region
End Class
#End Region

#Region " Ident_VacinaController "

    '''<summary>
    ''' The Ident_VacinaController class.
    '''</summary>
    <System.ComponentModel.DataObject()> _
	Public Class Ident_VacinaController
		''' <summary>
		''' Creating this instance runs the constructor, which builds the schema as soon as the
		''' controller exists.
		''' </summary>
		Private thisSchemaLoad As New Ident_Vacina
		Private strUserName As String = String.Empty
		''' <summary>
		''' The name is cached on the first non-empty read; if the identity name is empty, it is
		''' read again on every call.
		''' </summary>
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
					Return strUserName
				Else
					Return strUserName
				End If

			End Get
		End Property

		#Region "Select All"

		''' <summary>
		''' Returns all records
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As Ident_VacinaCollection
			Dim coll As New Ident_VacinaCollection()
			' A Query with no conditions, so the collection holds every row of the table.
			Dim qry As New Query(Ident_Vacina.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		#End Region

		#Region "Select By ID"

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Id_Vacina As Object) As Ident_VacinaCollection
            ' Filters on ID_Vacina, the primary key, so the collection holds at most one row.
            Dim coll As Ident_VacinaCollection = New Ident_VacinaCollection().Where("ID_Vacina", Id_Vacina).Load()
			Return coll
		End Function

		#End Region

		#Region "Select By Query"

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As Ident_VacinaCollection
			Dim coll As New Ident_VacinaCollection()
			' The rows come from whatever the caller's query returns, loaded into an
			' Ident_VacinaCollection.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		#End Region

		#Region "Delete Methods"

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Id_Vacina As Object) As Boolean
			' Returns True only when the base call reports exactly 1; any other count, including 0
			' for a key that matches no row, gives False.
			Return (Ident_Vacina.Delete(Id_Vacina) = 1)
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Id_Vacina As Object) As Boolean
			Return (Ident_Vacina.Destroy(Id_Vacina) = 1)
		End Function
		#End Region


		#Region "Save Methods"

		''' <summary>
		''' Inserts a record, can be used with the Object Data Source 
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Vacina As String,ByVal Obrigatoria As Boolean,ByVal Id_Utilizador As Integer,ByVal Id_Posto As Integer,ByVal Data_Hora_Alt As DateTime)
			' Same as the Shared Insert, except that the user name comes from the cached UserName
			' property.
			Dim item As New Ident_Vacina()

				item.Vacina = Vacina

				item.Obrigatoria = Obrigatoria

				item.Id_Utilizador = Id_Utilizador

				item.Id_Posto = Id_Posto

				item.Data_Hora_Alt = Data_Hora_Alt

			item.Save(UserName)
		End Sub

		''' <summary>
		''' Updates a record, can be used with the Object Data Source 
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Id_Vacina As Integer,ByVal Vacina As String,ByVal Obrigatoria As Boolean,ByVal Id_Utilizador As Integer,ByVal Id_Posto As Integer,ByVal Data_Hora_Alt As DateTime)
			Dim item As New Ident_Vacina()
				' MarkOld and IsLoaded make Save update the row with this key without reading it
				' first, so every column is overwritten with the values given here.
				item.MarkOld()
				item.IsLoaded = True
		
				item.Id_Vacina = Id_Vacina

				item.Vacina = Vacina

				item.Obrigatoria = Obrigatoria

				item.Id_Utilizador = Id_Utilizador

				item.Id_Posto = Id_Posto

				item.Data_Hora_Alt = Data_Hora_Alt

			item.Save(UserName)
		End Sub
		#End Region
End Class
#End Region

End Namespace
