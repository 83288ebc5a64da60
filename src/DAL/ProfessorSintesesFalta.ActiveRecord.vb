' Maps the P_ProfessorSintesesFaltas table onto a SubSonic ActiveRecord and adds an in-memory
' filter for a ProfessorSumario list. Every constructor calls SetSQLProps first, which builds the
' column schema once, stores it in BaseSchema and registers it with the "SubSonicProvider"
' provider. The typed properties then read and write values by the column-name strings kept in
' Columns. The shared Insert and Update methods fill a fresh instance and Save it under the
' current user's name. The *Column accessors read Schema.Columns by position, so they rely on the
' order in which GetTableSchema adds the columns.
Imports System
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Namespace DAL

   #Region "Tables Struct"
    
'''<summary>
''' P_ProfessorSintesesFalta Class.
'''</summary>
<Serializable()> _
Public Class ProfessorSintesesFalta
    Inherits ActiveRecord(Of ProfessorSintesesFalta)
#Region ".ctors and Default Settings"
	
	''' <summary>
	''' The order matters: the schema must exist before SetDefaults can apply column defaults, and
	''' MarkNew flags the record so that Save treats it as a new row.
	''' </summary>
	Public Sub New()
    SetSQLProps 
    InitSetDefaults
    MarkNew
	End Sub
	
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls InitSetDefaults, so passing False
    ''' leaves every column without any default value applied.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
    SetSQLProps
    if useDatabaseDefaults THEN
        ForceDefaults
    END IF
    MarkNew
    End Sub
	
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
	
	''' <summary>
	''' Loads the row whose primary key equals keyID; MarkNew is not called here, so the record's
	''' state after the load is left to LoadByKey.
	''' </summary>
	Public Sub New(ByVal keyID as Object)
	     SetSQLProps
	     InitSetDefaults
		 LoadByKey(keyID)
	End Sub
	
	''' <summary>
	''' columnName should be one of the database names held in Columns, for example Columns.Periodo,
	''' because LoadByParam filters on that column.
	''' </summary>
	Public Sub New(ByVal columnName as  string, ByVal columnValue as Object)
         SetSQLProps
         InitSetDefaults
		 LoadByParam(columnName, columnValue)
	End Sub

    ''' <summary>
    ''' This is shared, so the guard in GetTableSchema keeps the schema from being rebuilt on later
    ''' constructions.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
	
    ''' <summary>
    ''' Builds the schema lazily; CreateQuery and all the *Column accessors go through here, so they
    ''' work even before any instance has been constructed.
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
        
        ' After the first successful build, later calls skip this block and reuse the registered
        ' schema.
        If(Not IsSchemaInitialized)Then
            '=== column setup ========================
            Dim schema as TableSchema.Table = New TableSchema.Table("P_ProfessorSintesesFaltas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            ' Queries built from this schema qualify the table with the dbo schema.
            schema.SchemaName = "dbo"
            '=== columns ======================================================= 
            Dim colvarPk_ProfessorSinteseFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarPk_ProfessorSinteseFalta.ColumnName = "PK_ProfessorSinteseFalta"
	        colvarPk_ProfessorSinteseFalta.DataType = DbType.Int32
	        colvarPk_ProfessorSinteseFalta.MaxLength = 0
	        ' AutoIncrement marks the key as database-generated, so Insert never sets it and the
	        ' value is only known after Save.
	        colvarPk_ProfessorSinteseFalta.AutoIncrement = true
	        colvarPk_ProfessorSinteseFalta.IsNullable = false
	        colvarPk_ProfessorSinteseFalta.IsPrimaryKey = true
	        colvarPk_ProfessorSinteseFalta.IsForeignKey = false
	        colvarPk_ProfessorSinteseFalta.IsReadOnly = false
            schema.Columns.Add(colvarPk_ProfessorSinteseFalta)
	
            ' This column is nullable and is not flagged as a foreign key, so the schema itself
            ' records no link to another table.
            Dim colvarFk_ProfessorSintese As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarFk_ProfessorSintese.ColumnName = "FK_ProfessorSintese"
	        colvarFk_ProfessorSintese.DataType = DbType.Int32
	        colvarFk_ProfessorSintese.MaxLength = 0
	        colvarFk_ProfessorSintese.AutoIncrement = false
	        colvarFk_ProfessorSintese.IsNullable = true
	        colvarFk_ProfessorSintese.IsPrimaryKey = false
	        colvarFk_ProfessorSintese.IsForeignKey = false
	        colvarFk_ProfessorSintese.IsReadOnly = false
            schema.Columns.Add(colvarFk_ProfessorSintese)
	
            Dim colvarFk_TipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarFk_TipoFalta.ColumnName = "FK_TipoFalta"
	        colvarFk_TipoFalta.DataType = DbType.Int32
	        colvarFk_TipoFalta.MaxLength = 0
	        colvarFk_TipoFalta.AutoIncrement = false
	        colvarFk_TipoFalta.IsNullable = true
	        colvarFk_TipoFalta.IsPrimaryKey = false
	        colvarFk_TipoFalta.IsForeignKey = false
	        colvarFk_TipoFalta.IsReadOnly = false
            schema.Columns.Add(colvarFk_TipoFalta)
	
            Dim colvarPeriodo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarPeriodo.ColumnName = "Periodo"
	        colvarPeriodo.DataType = DbType.Int32
	        colvarPeriodo.MaxLength = 0
	        colvarPeriodo.AutoIncrement = false
	        colvarPeriodo.IsNullable = true
	        colvarPeriodo.IsPrimaryKey = false
	        colvarPeriodo.IsForeignKey = false
	        colvarPeriodo.IsReadOnly = false
            schema.Columns.Add(colvarPeriodo)
	
            Dim colvarTotalDias As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarTotalDias.ColumnName = "TotalDias"
	        colvarTotalDias.DataType = DbType.Int32
	        colvarTotalDias.MaxLength = 0
	        colvarTotalDias.AutoIncrement = false
	        colvarTotalDias.IsNullable = true
	        colvarTotalDias.IsPrimaryKey = false
	        colvarTotalDias.IsForeignKey = false
	        colvarTotalDias.IsReadOnly = false
            schema.Columns.Add(colvarTotalDias)
	
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarCreatedOn.ColumnName = "CreatedOn"
	        colvarCreatedOn.DataType = DbType.DateTime
	        colvarCreatedOn.MaxLength = 0
	        colvarCreatedOn.AutoIncrement = false
	        colvarCreatedOn.IsNullable = true
	        colvarCreatedOn.IsPrimaryKey = false
	        colvarCreatedOn.IsForeignKey = false
	        colvarCreatedOn.IsReadOnly = false
            schema.Columns.Add(colvarCreatedOn)
	
            ' AnsiString with MaxLength 50 describes a non-Unicode text column of at most 50
            ' characters.
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarCreatedBy.ColumnName = "CreatedBy"
	        colvarCreatedBy.DataType = DbType.AnsiString
	        colvarCreatedBy.MaxLength = 50
	        colvarCreatedBy.AutoIncrement = false
	        colvarCreatedBy.IsNullable = true
	        colvarCreatedBy.IsPrimaryKey = false
	        colvarCreatedBy.IsForeignKey = false
	        colvarCreatedBy.IsReadOnly = false
            schema.Columns.Add(colvarCreatedBy)
	
            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarModifiedOn.ColumnName = "ModifiedOn"
	        colvarModifiedOn.DataType = DbType.DateTime
	        colvarModifiedOn.MaxLength = 0
	        colvarModifiedOn.AutoIncrement = false
	        colvarModifiedOn.IsNullable = true
	        colvarModifiedOn.IsPrimaryKey = false
	        colvarModifiedOn.IsForeignKey = false
	        colvarModifiedOn.IsReadOnly = false
            schema.Columns.Add(colvarModifiedOn)
	
            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
	        colvarModifiedBy.ColumnName = "ModifiedBy"
	        colvarModifiedBy.DataType = DbType.AnsiString
	        colvarModifiedBy.MaxLength = 50
	        colvarModifiedBy.AutoIncrement = false
	        colvarModifiedBy.IsNullable = true
	        colvarModifiedBy.IsPrimaryKey = false
	        colvarModifiedBy.IsForeignKey = false
	        colvarModifiedBy.IsReadOnly = false
            schema.Columns.Add(colvarModifiedBy)
	
            ' BaseSchema is assigned before registration, so Schema stops calling SetSQLProps from
            ' here on; columns 0 to 8 keep the order of the Add calls above.
            BaseSchema = schema
            DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSintesesFaltas", schema)
        End If
    End Sub
	
#End Region

	
#Region "Query Accessor"
    ''' <summary>
    ''' Returns a Query bound to this table's schema, so callers can filter and read rows without
    ''' constructing an instance.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
  
    <XmlAttribute("Pk_ProfessorSinteseFalta")> _
	Public Property Pk_ProfessorSinteseFalta As Integer
	    Get
	        ' The key is read as a plain Integer because the column is not nullable.
	        Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSinteseFalta)
	    End Get
        Set(ByVal value as integer)
            SetColumnValue(Columns.Pk_ProfessorSinteseFalta, value)
		End Set
	End Property

  
    <XmlAttribute("Fk_ProfessorSintese")> _
	Public Property Fk_ProfessorSintese As Integer
	    Get
	        ' For an Integer property, Return Nothing yields 0, so a NULL FK_ProfessorSintese and
	        ' a stored 0 both read back as 0; use Fk_ProfessorSinteseHasValue to tell them apart.
	        Dim resultAsNullable  As  Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSintese)
	        If(Not resultAsNullable.HasValue) Then
	            Return Nothing
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as integer)
            ' This setter always stores a number and cannot write NULL; setting
            ' Fk_ProfessorSinteseHasValue to False is the way to clear the column.
            SetColumnValue(Columns.Fk_ProfessorSintese, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property Fk_ProfessorSinteseHasValue As Boolean
	Get
	    ' Reports True only when the underlying column value is not NULL, regardless of whether
	    ' the number is 0.
	    Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSintese) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		' The column value is read before any change so the True branch only acts when the column
		' is currently NULL.
		Dim resultAsNullable as Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSintese)
		' Setting False writes NULL. Setting True on a NULL column writes 0. Setting True on a
		' column that already holds, say, 7 leaves the 7 untouched.
		If(not value) Then 
			SetColumnValue(Columns.Fk_ProfessorSintese, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			SetColumnValue(Columns.Fk_ProfessorSintese, 0)
		End If
	End Set
	End Property

  
    <XmlAttribute("Fk_TipoFalta")> _
	Public Property Fk_TipoFalta As Integer
	    Get
	        ' Same null handling as Fk_ProfessorSintese: a NULL FK_TipoFalta reads as 0.
	        Dim resultAsNullable  As  Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
	        If(Not resultAsNullable.HasValue) Then
	            Return Nothing
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as integer)
            SetColumnValue(Columns.Fk_TipoFalta, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property Fk_TipoFaltaHasValue As Boolean
	Get
	    ' This is the only way to tell a NULL FK_TipoFalta from a stored 0.
	    Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		Dim resultAsNullable as Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
		' False clears to NULL; True fills a NULL with 0 and otherwise keeps the current value.
		If(not value) Then 
			SetColumnValue(Columns.Fk_TipoFalta, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			SetColumnValue(Columns.Fk_TipoFalta, 0)
		End If
	End Set
	End Property

  
    <XmlAttribute("Periodo")> _
	Public Property Periodo As Integer
	    Get
	        ' A NULL Periodo reads back as 0, the same as a stored 0.
	        Dim resultAsNullable  As  Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Periodo)
	        If(Not resultAsNullable.HasValue) Then
	            Return Nothing
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as integer)
            SetColumnValue(Columns.Periodo, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property PeriodoHasValue As Boolean
	Get
	    Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.Periodo) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		Dim resultAsNullable as Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Periodo)
		' False clears Periodo to NULL; True only fills a NULL with 0.
		If(not value) Then 
			SetColumnValue(Columns.Periodo, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			SetColumnValue(Columns.Periodo, 0)
		End If
	End Set
	End Property

  
    <XmlAttribute("TotalDias")> _
	Public Property TotalDias As Integer
	    Get
	        ' A NULL TotalDias reads back as 0, so sums over this property count NULL rows as zero
	        ' days.
	        Dim resultAsNullable  As  Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TotalDias)
	        If(Not resultAsNullable.HasValue) Then
	            Return Nothing
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as integer)
            SetColumnValue(Columns.TotalDias, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property TotalDiasHasValue As Boolean
	Get
	    Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.TotalDias) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		Dim resultAsNullable as Nullable (Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TotalDias)
		' False clears TotalDias to NULL; True only fills a NULL with 0.
		If(not value) Then 
			SetColumnValue(Columns.TotalDias, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			SetColumnValue(Columns.TotalDias, 0)
		End If
	End Set
	End Property

  
    <XmlAttribute("CreatedOn")> _
	Public Property CreatedOn As Date
	    Get
	        ' Date cannot hold Nothing, so a NULL CreatedOn is replaced by the fixed DateTime
	        ' built in this getter rather than by Date's default value.
	        Dim resultAsNullable  As  Nullable (Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
	        If(Not resultAsNullable.HasValue) Then
	            Return new DateTime(1900, 1, 1)
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as date)
            SetColumnValue(Columns.CreatedOn, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property CreatedOnHasValue As Boolean
	Get
	    ' This is the reliable NULL test, since the getter turns NULL into a real date.
	    Return Not (GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		Dim resultAsNullable as Nullable (Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
		If(not value) Then 
			SetColumnValue(Columns.CreatedOn, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			' Setting True on a NULL column stores the same fixed DateTime the getter uses as its
			' placeholder, so afterwards the getter returns that date and CreatedOnHasValue
			' returns True.
			SetColumnValue(Columns.CreatedOn, new DateTime(1900, 1, 1))
		End If
	End Set
	End Property

  
    <XmlAttribute("CreatedBy")> _
	Public Property CreatedBy As String
	    Get
	        ' Strings are returned as stored, with no placeholder substitution.
	        Return GetColumnValue(Of String)(Columns.CreatedBy)
	    End Get
        Set(ByVal value as string)
            SetColumnValue(Columns.CreatedBy, value)
		End Set
	End Property

  
    <XmlAttribute("ModifiedOn")> _
	Public Property ModifiedOn As Date
	    Get
	        ' Like CreatedOn, a NULL ModifiedOn reads as the fixed DateTime built here.
	        Dim resultAsNullable  As  Nullable (Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
	        If(Not resultAsNullable.HasValue) Then
	            Return new DateTime(1900, 1, 1)
	         Else
	            Return resultAsNullable.Value
	         End If
	   End Get
        Set(ByVal value as date)
            SetColumnValue(Columns.ModifiedOn, value)
		End Set
	End Property
    ''' <summary>
    ''' Indicates if the column has a value in the database.
    ''' </summary>
    ''' <value><c>true</c> if the column has a value; otherwise, <c>false</c>.</value>
	<XmlIgnore()> _  
	Public Property ModifiedOnHasValue As Boolean
	Get
	    Return Not (GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn) Is Nothing)
	End Get
    Set(ByVal value as boolean)
		Dim resultAsNullable as Nullable (Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
		' False clears ModifiedOn to NULL; True fills a NULL with the fixed placeholder date and
		' leaves an existing date alone.
		If(not value) Then 
			SetColumnValue(Columns.ModifiedOn, Nothing)
		ElseIf (value And resultAsNullable Is Nothing) Then
			SetColumnValue(Columns.ModifiedOn, new DateTime(1900, 1, 1))
		End If
	End Set
	End Property

  
    <XmlAttribute("ModifiedBy")> _
	Public Property ModifiedBy As String
	    Get
	        ' Strings are returned as stored, with no placeholder substitution.
	        Return GetColumnValue(Of String)(Columns.ModifiedBy)
	    End Get
        Set(ByVal value as string)
            SetColumnValue(Columns.ModifiedBy, value)
		End Set
	End Property

	
#End Region


#Region "Shared Stuff"
    #Region "Shared Setters and Insert"
    
    ''' <summary>
    ''' Every non-key column is assigned, so a row inserted through here never has NULL in the
    ''' integer or date columns; a 0 passed in is stored as 0, not NULL. The key is generated by the
    ''' database.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_ProfessorSintese As Integer,ByVal varFk_TipoFalta As Integer,ByVal varPeriodo As Integer,ByVal varTotalDias As Integer,ByVal varCreatedOn As Date,ByVal varCreatedBy As String,ByVal varModifiedOn As Date,ByVal varModifiedBy As String)
		Dim item as new ProfessorSintesesFalta()
		
		item.Fk_ProfessorSintese = varFk_ProfessorSintese
		
		item.Fk_TipoFalta = varFk_TipoFalta
		
		item.Periodo = varPeriodo
		
		item.TotalDias = varTotalDias
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
	' Inside a web request the saving user comes from the request's identity; outside one, such as
	' in a batch job, it comes from the thread's current principal.
	If HttpContext.Current IsNot Nothing Then
	        item.Save(HttpContext.Current.User.Identity.Name)
	    Else
	        item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
	    End If
	End Sub
	
    
    ''' <summary>
    ''' No row is loaded first: a fresh instance receives every value, so all nine columns are
    ''' overwritten for the given key, and any column a caller means to keep must be passed in
    ''' again.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorSinteseFalta As Integer,ByVal varFk_ProfessorSintese As Integer,ByVal varFk_TipoFalta As Integer,ByVal varPeriodo As Integer,ByVal varTotalDias As Integer,ByVal varCreatedOn As Date,ByVal varCreatedBy As String,ByVal varModifiedOn As Date,ByVal varModifiedBy As String)
		Dim item as new ProfessorSintesesFalta()
		
		item.Pk_ProfessorSinteseFalta = varPk_ProfessorSinteseFalta
		
		item.Fk_ProfessorSintese = varFk_ProfessorSintese
		
		item.Fk_TipoFalta = varFk_TipoFalta
		
		item.Periodo = varPeriodo
		
		item.TotalDias = varTotalDias
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
	    ' Clearing IsNew makes Save update the row identified by varPk_ProfessorSinteseFalta
	    ' instead of inserting a new one.
	    item.IsNew = False
	    If HttpContext.Current IsNot Nothing Then
	        item.Save(HttpContext.Current.User.Identity.Name)
	    Else
	        item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
	    End If
	End Sub
	
    #End Region

    #Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as strings, so callers and the properties above avoid
    ''' literal names.
    ''' </summary>
    Public Structure Columns
        
        Public x As Integer
        
        ''' <summary>
        ''' The property is spelled Pk_ but the string matches the database name
        ''' PK_ProfessorSinteseFalta; queries must use this string, not the property name.
        ''' </summary>
        Public Shared Pk_ProfessorSinteseFalta As String = "PK_ProfessorSinteseFalta"
        
        Public Shared Fk_ProfessorSintese As String = "FK_ProfessorSintese"
        
        Public Shared Fk_TipoFalta As String = "FK_TipoFalta"
        
        Public Shared Periodo As String = "Periodo"
        
        Public Shared TotalDias As String = "TotalDias"
        
        Public Shared CreatedOn As String = "CreatedOn"
        
        Public Shared CreatedBy As String = "CreatedBy"
        
        Public Shared ModifiedOn As String = "ModifiedOn"
        
        Public Shared ModifiedBy As String = "ModifiedBy"
        
    End Structure
    #End Region
#End Region

    #Region "Columns Struct Standard"
    
    Public Shared ReadOnly Property Pk_ProfessorSinteseFaltaColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is valid only while PK_ProfessorSinteseFalta is the first column added in
            ' GetTableSchema; reordering those Add calls shifts every accessor below.
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_ProfessorSinteseColumn() As TableSchema.TableColumn
        Get
            ' Index 1 refers to FK_ProfessorSintese, the second column added in GetTableSchema.
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_TipoFaltaColumn() As TableSchema.TableColumn
        Get
            ' Index 2 refers to FK_TipoFalta, the third column added.
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property PeriodoColumn() As TableSchema.TableColumn
        Get
            ' Index 3 refers to Periodo, the fourth column added.
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property TotalDiasColumn() As TableSchema.TableColumn
        Get
            ' Index 4 refers to TotalDias, the fifth column added.
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 5 refers to CreatedOn, the sixth column added.
            Return Schema.Columns(5)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            ' Index 6 refers to CreatedBy, the seventh column added.
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 7 refers to ModifiedOn, the eighth column added.
            Return Schema.Columns(7)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            ' Index 8 refers to ModifiedBy, the ninth and last column added.
            Return Schema.Columns(8)
        End Get
    End Property
    
#End Region	

End Class

#End Region


    ''' <summary>
    ''' An ActiveList of ProfessorSumario records whose Filter applies the list's where conditions
    ''' to items already in memory.
    ''' </summary>
    <Serializable()> _
    Public Class ProfessorSumarioCollection
        Inherits ActiveList(Of ProfessorSumario, ProfessorSumarioCollection)
  
    ''' <summary>
    ''' Removes in place every item that fails any stored where condition and returns the same list.
    ''' </summary>
    Public Function Filter() As ProfessorSumarioCollection
        Dim i As Integer
        Dim item As ProfessorSumario
        ' Walking from the end keeps removals from shifting items not yet visited: with 3 items,
        ' removing index 2 leaves indices 1 and 0 where they were.
        For i = Count - 1 To 0 Step -1
            item = Me(i)
            For Each test As Where In wheres
                Dim bRemove As Boolean = False
                ' The lookup ignores case, so a condition on "FK_ProfessorSintese" matches a
                ' property spelled Fk_ProfessorSintese.
                Dim pi As Reflection.PropertyInfo = item.GetType.GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim propValue As Object = pi.GetValue(item, Nothing)
                    ' Only Equals comparisons are evaluated; an item is never removed because of a
                    ' condition using any other comparison.
                    Select Case test.Comparison
                        Case Comparison.Equals
                            ' Object.Equals compares type as well as value, so a boxed Integer 5
                            ' does not equal a Long 5, and such an item is removed.
                            If Not propValue.Equals(test.ParameterValue) Then
                                bRemove = True
                            End If
                    End Select
                End If
                ' The first failing condition removes the item and ends its checks, so the
                ' conditions act as a logical AND.
                If bRemove Then
                    Me.Remove(item)
                    Exit For
                End If

            Next
        Next        
        ' Returns Me, not a copy, so the caller's list has already lost the removed items.
        Return Me
    End Function

	
    End Class
End Namespace
