' Maps the dbo.D_DistritosMISI table onto a SubSonic ActiveRecord entity: an auto-increment
' integer key plus four nullable columns. The table schema is built once in GetTableSchema, stored
' as BaseSchema and registered with the SubSonicProvider, and every constructor triggers that step
' before defaulting or loading values. Typed properties read and write column values by the names
' held in the Columns structure, while the typed column accessors index the schema by position.
' Both therefore depend on the names and add order set in GetTableSchema. Shared Insert and Update
' build an entity and Save it under the current web or thread user.
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class DistritosMISI
    Inherits ActiveRecord(Of DistritosMISI)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' New record: schema first, then column defaults, then MarkNew so that Save inserts.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub


    ''' <summary>
    ''' Skips SetDefaults. With useDatabaseDefaults True, ForceDefaults applies instead; with False,
    ''' no defaults are applied before MarkNew.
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
    ''' Defaults are set before LoadByKey, so the column values loaded for keyID take their place.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Same order as the key constructor, but loads by the named column and its value.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared wrapper through which every constructor and the Schema property reach the one-time
    ''' schema build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region


#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily on first access, so shared members such as CreateQuery and the
    ''' typed column accessors work before any instance exists.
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
        ' Skips the whole build, including provider registration, once the base class reports the
        ' schema as initialized.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_DistritosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkDistritosMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Columns are added in the order 0 to 4 that the typed column accessors below rely on.
            ' Add any new column at the end, or update those indices.
            colvarPkDistritosMISI.ColumnName = "PK_DistritosMISI"
            colvarPkDistritosMISI.DataType = DbType.Int32
            colvarPkDistritosMISI.MaxLength = 0
            ' The key is auto-increment, so the database supplies it on insert; that is why Insert
            ' never sets it.
            colvarPkDistritosMISI.AutoIncrement = True
            colvarPkDistritosMISI.IsNullable = False
            colvarPkDistritosMISI.IsPrimaryKey = True
            colvarPkDistritosMISI.IsForeignKey = False
            colvarPkDistritosMISI.IsReadOnly = False
            schema.Columns.Add(colvarPkDistritosMISI)

            Dim colvarCodDist As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodDist.ColumnName = "CodDist"
            ' AnsiString with MaxLength 50 describes a non-Unicode column of up to 50 characters.
            colvarCodDist.DataType = DbType.AnsiString
            colvarCodDist.MaxLength = 50
            colvarCodDist.AutoIncrement = False
            colvarCodDist.IsNullable = True
            colvarCodDist.IsPrimaryKey = False
            colvarCodDist.IsForeignKey = False
            colvarCodDist.IsReadOnly = False
            schema.Columns.Add(colvarCodDist)

            Dim colvarDistrito As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDistrito.ColumnName = "Distrito"
            colvarDistrito.DataType = DbType.AnsiString
            colvarDistrito.MaxLength = 255
            colvarDistrito.AutoIncrement = False
            colvarDistrito.IsNullable = True
            colvarDistrito.IsPrimaryKey = False
            colvarDistrito.IsForeignKey = False
            colvarDistrito.IsReadOnly = False
            schema.Columns.Add(colvarDistrito)

            Dim colvarDistritoAscii As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDistritoAscii.ColumnName = "DistritoAscii"
            colvarDistritoAscii.DataType = DbType.AnsiString
            colvarDistritoAscii.MaxLength = 255
            colvarDistritoAscii.AutoIncrement = False
            colvarDistritoAscii.IsNullable = True
            colvarDistritoAscii.IsPrimaryKey = False
            colvarDistritoAscii.IsForeignKey = False
            colvarDistritoAscii.IsReadOnly = False
            schema.Columns.Add(colvarDistritoAscii)

            Dim colvarIDDordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIDDordazo.ColumnName = "IDDordazo"
            colvarIDDordazo.DataType = DbType.Int32
            colvarIDDordazo.MaxLength = 0
            colvarIDDordazo.AutoIncrement = False
            ' Nullable integer column. Its null state is read and set only through
            ' IDDordazoHasValue.
            colvarIDDordazo.IsNullable = True
            colvarIDDordazo.IsPrimaryKey = False
            colvarIDDordazo.IsForeignKey = False
            colvarIDDordazo.IsReadOnly = False
            schema.Columns.Add(colvarIDDordazo)

            ' BaseSchema is stored before registration, so Schema and CreateQuery return it. The
            ' provider keys it by table name so that it can resolve the table for later queries.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_DistritosMISI", schema)
        End If
    End Sub
#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Returns a query over this table with no filters applied.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region


#Region "Columns Struct"
    Public Structure Columns
        ''' <summary>
        ''' A VB structure needs at least one instance field, which x provides. The shared strings
        ''' are the column names the properties use, so each one must match a ColumnName in
        ''' GetTableSchema.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_DistritosMISI As String = "PK_DistritosMISI"
        Public Shared CodDist As String = "CodDist"
        Public Shared Distrito As String = "Distrito"
        Public Shared DistritoAscii As String = "DistritoAscii"
        Public Shared IDDordazo As String = "IDDordazo"

    End Structure

#End Region


#Region "Properties"


    ''' <summary>
    ''' The property Pk_DistritosMISI maps to column PK_DistritosMISI. The lookup uses the Columns
    ''' string, not the property name.
    ''' </summary>
    <XmlAttribute("Pk_DistritosMISI")> _
    Public Property Pk_DistritosMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_DistritosMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DistritosMISI, value)
        End Set
    End Property
    
    <XmlAttribute("CodDist")> _
    Public Property CodDist() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodDist)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CodDist, value)
        End Set
    End Property
    
    <XmlAttribute("Distrito")> _
    Public Property Distrito() As String
        Get
            Return GetColumnValue(Of String)(Columns.Distrito)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Distrito, value)
        End Set
    End Property
    
    <XmlAttribute("DistritoAscii")> _
    Public Property DistritoAscii() As String
        Get
            Return GetColumnValue(Of String)(Columns.DistritoAscii)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DistritoAscii, value)
        End Set
    End Property
    
    <XmlAttribute("IDDordazo")> _
    Public Property IDDordazo() As Integer
        Get
            ' A null column returns Nothing, which an Integer turns into 0, so null and 0 look the
            ' same here. Use IDDordazoHasValue to tell them apart.
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazo)
            If Not columnValue.HasValue Then
                Return Nothing
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDDordazo, value)
        End Set
    End Property
    ''' <summary>
    ''' Not serialized. Whether IDDordazo is null can be read only through this property.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IDDordazoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.IDDordazo) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter has three cases. False stores null. True on a null column stores 0. True
            ' on a column already holding, say, 7 leaves the 7 in place.
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazo)
            If Not value Then
				SetColumnValue(Columns.IDDordazo, Nothing)
			ElseIf (value And Not columnValue.HasValue) Then
				SetColumnValue(Columns.IDDordazo, 0)
			End If
		End Set
	End Property


#End Region

#Region "Shared Insert, Update, Delete Methods"

	''' <summary>
	''' Neither shared method can store a null IDDordazo: the Integer argument always writes a value,
	''' 0 included.
	''' </summary>
	Public Shared Sub Insert(ByVal varCodDist As String,ByVal varDistrito As String,ByVal varDistritoAscii As String,ByVal varIDDordazo As Integer)
		Dim item As New DistritosMISI()
			
		item.CodDist = varCodDist
        	
		item.Distrito = varDistrito
        	
		item.DistritoAscii = varDistritoAscii
        	
		item.IDDordazo = varIDDordazo
		
	    ' This parses as Not (HttpContext.Current Is Nothing). Inside a request the web user's
	    ' name is used; otherwise the thread principal's name is used. Unlike the controllers,
	    ' this method reads the name on each call instead of caching it.
	    If (Not HttpContext.Current Is Nothing) Then
		    item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)	
		end if
	End Sub
	
	Public Shared Sub Update(ByVal varPk_DistritosMISI As Integer,ByVal varCodDist As String,ByVal varDistrito As String,ByVal varDistritoAscii As String,ByVal varIDDordazo As Integer)
		Dim item As New DistritosMISI()
		' The key is set on a new entity instead of loading the row. Setting IsNew = False below
		' then makes Save update that key rather than insert.
		item.Pk_DistritosMISI = varPk_DistritosMISI
			
		 item.CodDist = varCodDist
		 item.Distrito = varDistrito
		 item.DistritoAscii = varDistritoAscii
		 item.IDDordazo = varIDDordazo
	    ' Must happen before Save; left True, Save would insert a new row.
	    item.IsNew = False
		
        If (Not HttpContext.Current Is Nothing) Then
	            item.Save(HttpContext.Current.User.Identity.Name)
            Else
                 item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)	
        end if
	End Sub

#End Region


#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_DistritosMISIColumn() As TableSchema.TableColumn
        Get
            ' Position 0 is the key column, as added in GetTableSchema. Every accessor in this
            ' region depends on that add order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodDistColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DistritoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DistritoAsciiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property IDDordazoColumn() As TableSchema.TableColumn
        Get
            ' Position 4 is IDDordazo, the last column added.
            Return Schema.Columns(4)
        End Get
    End Property




#End Region


End Class
End Namespace
