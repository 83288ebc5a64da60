' Maps the M_MatriculaAlunoPAPJuriActa table to a SubSonic ActiveRecord, so each row can be
' loaded, edited and saved as an object. The table schema is built in code once, cached in
' BaseSchema and registered with the "SubSonicProvider" data provider. Every constructor, the
' Schema property and CreateQuery pass through SetSQLProps, so the schema exists before any column
' is read or written. Typed properties read and write column values by the names held in the
' Columns structure. NULL keys and dates come back as fixed placeholder values, and companion
' HasValue flags tell real values from NULL. Shared Insert and Update build a fresh record from
' their arguments and save it under the current user's name.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities

#End Region

Namespace DAL
#Region "MatriculaAlunoPAPJuriActum Class"
	'''<summary>
	''' ActiveRecord class which wraps the M_MatriculaAlunoPAPJuriActa table.
	'''</summary>
	<Serializable()> _
	Public Class MatriculaAlunoPAPJuriActum
		Inherits ActiveRecord(Of MatriculaAlunoPAPJuriActum)
		
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' A blank record: the schema is ensured, code-side defaults are applied, and the record is
		''' marked new so that Save issues an insert.
		''' </summary>
		Public Sub New()
			SetSQLProps()
	        InitSetDefaults()
	        MarkNew()
	    End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is True, ForceDefaults is used instead of SetDefaults. When it
		''' is False, no defaults are applied at all before the record is marked new.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End if
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Loads the row whose primary key equals keyID; defaults are set before the load runs.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
	    ''' <summary>
	    ''' Loads by matching the named column against columnValue rather than by key.
	    ''' </summary>
	    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
	        InitSetDefaults()
	        LoadByParam(columnName,columnValue)
	    End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		
		
		''' <summary>
		''' Called at the start of every constructor and by Schema, so it must not depend on
		''' instance state; it only delegates to GetTableSchema.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
	    ''' <summary>
	    ''' Builds the schema lazily on first access, so shared members such as the typed column
	    ''' properties work before any instance is created.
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
			
			' The guard makes schema building run once; later calls reuse the cached BaseSchema
			' and do not register it with the provider again.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_MatriculaAlunoPAPJuriActa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkMatriculaAlunoPAPJuriActa As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				' Identity key: because AutoIncrement is set, Insert never assigns it and the
				' database supplies the value.
				colvarPkMatriculaAlunoPAPJuriActa.ColumnName = "PK_MatriculaAlunoPAPJuriActa"
				colvarPkMatriculaAlunoPAPJuriActa.DataType = DbType.Int32
				colvarPkMatriculaAlunoPAPJuriActa.MaxLength = 0
				colvarPkMatriculaAlunoPAPJuriActa.AutoIncrement = True
				colvarPkMatriculaAlunoPAPJuriActa.IsNullable = False
				colvarPkMatriculaAlunoPAPJuriActa.IsPrimaryKey = True
				colvarPkMatriculaAlunoPAPJuriActa.IsForeignKey = False
				colvarPkMatriculaAlunoPAPJuriActa.IsReadOnly = False
				schema.Columns.Add(colvarPkMatriculaAlunoPAPJuriActa)
				
				' Nullable and not flagged as a foreign key, so this schema enforces no link to
				' another table; the property getter maps NULL to 0.
				Dim colvarFkMatriculaAlunoPAP As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarFkMatriculaAlunoPAP.ColumnName = "FK_MatriculaAlunoPAP"
				colvarFkMatriculaAlunoPAP.DataType = DbType.Int32
				colvarFkMatriculaAlunoPAP.MaxLength = 0
				colvarFkMatriculaAlunoPAP.AutoIncrement = False
				colvarFkMatriculaAlunoPAP.IsNullable = True
				colvarFkMatriculaAlunoPAP.IsPrimaryKey = False
				colvarFkMatriculaAlunoPAP.IsForeignKey = False
				colvarFkMatriculaAlunoPAP.IsReadOnly = False
				schema.Columns.Add(colvarFkMatriculaAlunoPAP)
				
				Dim colvarActa As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarActa.ColumnName = "Acta"
				colvarActa.DataType = DbType.AnsiString
				' Int32.MaxValue, the largest length a column can declare, so Acta text is not
				' held to a fixed size.
				colvarActa.MaxLength = 2147483647
				colvarActa.AutoIncrement = False
				colvarActa.IsNullable = True
				colvarActa.IsPrimaryKey = False
				colvarActa.IsForeignKey = False
				colvarActa.IsReadOnly = False
				schema.Columns.Add(colvarActa)
				
				Dim colvarCreatedOn As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As TableSchema.TableColumn = new TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schema.Columns.Add(colvarModifiedBy)
				
				' The order of the Add calls above fixes the indexes the typed column accessors
				' rely on: 0 is the key and 6 is ModifiedBy.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaAlunoPAPJuriActa",schema)
			End If
		End Sub
		
		'''<summary>
		''' Query accessor for the Query wrapper class
		''' </summary>
		Public Shared Function CreateQuery() As Query
			' Each call returns a new Query bound to the shared schema.
			Return New Query(Schema)
		End Function
		
		#End Region
		
		
                     
		#Region "Props"
		  
		<XmlAttribute("Pk_MatriculaAlunoPAPJuriActa")> _
		Public Property Pk_MatriculaAlunoPAPJuriActa As Integer
		    Get
		        ' Reads through the name in Columns, so renaming a column means changing both
		        ' GetTableSchema and that string.
		        Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaAlunoPAPJuriActa)
		    End Get
		    Set
		        SetColumnValue(Columns.Pk_MatriculaAlunoPAPJuriActa, Value)
		    End Set
		End Property
		      
		<XmlAttribute("Fk_MatriculaAlunoPAP")> _
		Public Property Fk_MatriculaAlunoPAP As Integer
		    Get
				' NULL reads as 0, so a stored 0 and a NULL look the same here; use
				' Fk_MatriculaAlunoPAPHasValue to tell them apart.
				Dim storedValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoPAP)
				If Not storedValue.HasValue Then
					Return 0
				Else
					Return storedValue.Value
				End If
		    End Get
		    Set
		        SetColumnValue(Columns.Fk_MatriculaAlunoPAP, Value)
		    End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_MatriculaAlunoPAPHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoPAP).HasValue, True, False)
			End Get
			Set
				' Setting False writes NULL. Setting True keeps an existing value and writes 0
				' only when the column is NULL, so it never overwrites data. Example: on a NULL
				' column, set True; then Fk_MatriculaAlunoPAP reads 0 and the flag reads True.
				Dim NewValType As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoPAP)
				If (Value = False) Then
					SetColumnValue(Columns.Fk_MatriculaAlunoPAP, Nothing)
				ElseIf (Value = True And Not NewValType.HasValue) Then
					SetColumnValue(Columns.Fk_MatriculaAlunoPAP, 0)
				End If
			End Set
		End Property
		      
		<XmlAttribute("Acta")> _
		Public Property Acta As String
		    Get
		        Return GetColumnValue(Of String)(Columns.Acta)
		    End Get
		    Set
		        SetColumnValue(Columns.Acta, Value)
		    End Set
		End Property
		      
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
		    Get
				Dim result As DateTime
				' NULL is reported as 1 January 1900, so check CreatedOnHasValue before treating
				' the date as real.
				Dim storedValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not storedValue.HasValue Then
					result = New DateTime(1900,1,1)
				Else
					result = storedValue.Value
				End If
				Return result
		    End Get
		    Set
		        SetColumnValue(Columns.CreatedOn, Value)
		    End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue, True, False)
			End Get
			Set
				' Same pattern as the key flag: True on a NULL column stores 1900-01-01, which the
				' getter then returns, while True on a filled column changes nothing.
				Dim NewValType As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If (Value = False) Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf (Value = True And Not NewValType.HasValue) Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900,1,1))
				End If
			End Set
		End Property
		      
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
		    Get
		        Return GetColumnValue(Of String)(Columns.CreatedBy)
		    End Get
		    Set
		        SetColumnValue(Columns.CreatedBy, Value)
		    End Set
		End Property
		      
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
		    Get
				Dim result As DateTime
				' Same NULL-to-1900-01-01 mapping as CreatedOn; ModifiedOnHasValue separates the
				' two cases.
				Dim storedValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not storedValue.HasValue Then
					result = New DateTime(1900,1,1)
				Else
					result = storedValue.Value
				End If
				Return result
		    End Get
		    Set
		        SetColumnValue(Columns.ModifiedOn, Value)
		    End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue, True, False)
			End Get
			Set
				Dim NewValType As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If (Value = False) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf (Value = True And Not NewValType.HasValue) Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900,1,1))
				End If
			End Set
		End Property
		      
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
		    Get
		        Return GetColumnValue(Of String)(Columns.ModifiedBy)
		    End Get
		    Set
		        SetColumnValue(Columns.ModifiedBy, Value)
		    End Set
		End Property
		
		#End Region
		
		
		#Region "Foreign Keys"
		
		#End Region

		
		#Region "Shared Columns DB Mapping"
		
		''' <summary>
		''' Builds a new record from the arguments and saves it as an insert, leaving the key to the
		''' database. The date parameters are non-nullable, so this path always writes real
		''' CreatedOn and ModifiedOn values, never NULL.
		''' </summary>
		Public Shared Sub Insert( varFk_MatriculaAlunoPAP As Integer, varActa As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
	
			Dim item As New MatriculaAlunoPAPJuriActum()
			
			item.Fk_MatriculaAlunoPAP = varFk_MatriculaAlunoPAP
			
			item.Acta = varActa
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
		    ' The name passed to Save comes from the web request when one exists, otherwise from
		    ' the thread's principal, so this also runs outside a request.
		    If (System.Web.HttpContext.Current IsNot Nothing) Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
			    item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
	
		''' <summary>
		''' Overwrites every column of the row with the given key. Nothing is loaded first, so each
		''' argument is written exactly as passed, including default values.
		''' </summary>
		Public Shared Sub Update(varPk_MatriculaAlunoPAPJuriActa As Integer, varFk_MatriculaAlunoPAP As Integer, varActa As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
		
			Dim item As New MatriculaAlunoPAPJuriActum()
			
				item.Pk_MatriculaAlunoPAPJuriActa = varPk_MatriculaAlunoPAPJuriActa
				
				item.Fk_MatriculaAlunoPAP = varFk_MatriculaAlunoPAP
				
				item.Acta = varActa
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
			' The object was built with New(), which marks it new. Clearing IsNew makes Save
			' update the row with the key set above instead of inserting one.
			item.IsNew = False
			
			If (System.Web.HttpContext.Current IsNot Nothing) Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
			
		End Sub
		
		#End Region
		
		#Region "Typed Columns"
		
		''' <summary>
		''' These fixed indexes depend on the column order in GetTableSchema; adding or reordering
		''' columns there shifts them.
		''' </summary>
		Public Shared ReadOnly Property Pk_MatriculaAlunoPAPJuriActaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_MatriculaAlunoPAPColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property ActaColumn() As TableSchema.TableColumn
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
		
    #Region "Columns Struct"
    ''' <summary>
    ''' Column names as stored in the table, used by the properties for every read and write; they
    ''' must equal the ColumnName values given in GetTableSchema.
    ''' </summary>
    Public Structure Columns
		Public x as integer
        Public Shared Pk_MatriculaAlunoPAPJuriActa As String = "PK_MatriculaAlunoPAPJuriActa"
        Public Shared Fk_MatriculaAlunoPAP As String = "FK_MatriculaAlunoPAP"
        Public Shared Acta As String = "Acta"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure
    #End Region
End Class
#End Region
End Namespace
