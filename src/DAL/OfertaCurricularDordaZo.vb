' Maps one row of the M_OfertaCurricularDordaZo table to an object through SubSonic's ActiveRecord
' base. Every constructor first builds the shared table schema once and registers it with the
' "SubSonicProvider" data provider. It then either marks the object new or loads a row by key or
' by column value. Typed properties read and write column values by the names held in the Columns
' structure, while the ...Column accessors return schema columns by position, so both depend on
' the names and order used when the schema is built. The shared Insert and Update helpers fill a
' fresh object and save it under the current user's name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_OfertaCurricularDordaZo table.
''' </summary>
<Serializable> _
Public Class OfertaCurricularDordaZo
    Inherits ActiveRecord(Of OfertaCurricularDordaZo)

#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Creates an unsaved record: the schema must exist before SetDefaults can fill column
    ''' defaults, and MarkNew makes the next Save an insert.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
	
	''' <summary>
	''' Differs from the parameterless constructor by skipping SetDefaults; ForceDefaults runs only
	''' when useDatabaseDefaults is True, and with False neither step runs before MarkNew.
	''' </summary>
	Public Sub New(useDatabaseDefaults As Boolean)
		SetSQLProps
		If useDatabaseDefaults then
			ForceDefaults
		End If
		MarkNew
	End Sub

    ''' <summary>
    ''' Called by the loading constructors before LoadByKey or LoadByParam, so values read from the
    ''' row overwrite these defaults.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID, after schema and defaults are in place.
    ''' </summary>
    Public Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column, for example New OfertaCurricularDordaZo(Columns.AnoInicial,
    ''' 2010) looks the record up through the AnoInicial column instead of the key.
    ''' </summary>
    Public Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared so that the Schema property can build the table description without any instance.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily on first access, so CreateQuery and the ...Column accessors work
    ''' even before any record has been constructed.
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
    ''' IsSchemaInitialized guards the build, so the schema is created and registered with the
    ''' provider once and later calls return straight away.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_OfertaCurricularDordaZo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkOfertaCurricularDordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The identity key: AutoIncrement marks the value as supplied by the database, which
            ' is why Insert takes no key argument.
            colvarPkOfertaCurricularDordazo.ColumnName = "PK_OfertaCurricularDordazo"
            colvarPkOfertaCurricularDordazo.DataType = DbType.Int32
            colvarPkOfertaCurricularDordazo.MaxLength = 0
            colvarPkOfertaCurricularDordazo.AutoIncrement = True
            colvarPkOfertaCurricularDordazo.IsNullable = False
            colvarPkOfertaCurricularDordazo.IsPrimaryKey = True
            colvarPkOfertaCurricularDordazo.IsForeignKey = False
            colvarPkOfertaCurricularDordazo.IsReadOnly = False
            ' Columns are added in the order the ...Column accessors index, 0 for this key up to 5
            ' for TurmaAno3; reordering these Add calls would shift every accessor.
            schema.Columns.Add(colvarPkOfertaCurricularDordazo)

            Dim colvarIdCursoDordaZo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdCursoDordaZo.ColumnName = "ID_CursoDordaZo"
            colvarIdCursoDordaZo.DataType = DbType.Int32
            colvarIdCursoDordaZo.MaxLength = 0
            colvarIdCursoDordaZo.AutoIncrement = False
            ' All six columns are declared non-nullable, which is why the properties below read
            ' plain Integer values with no Nullable fallback.
            colvarIdCursoDordaZo.IsNullable = False
            colvarIdCursoDordaZo.IsPrimaryKey = False
            colvarIdCursoDordaZo.IsForeignKey = False
            colvarIdCursoDordaZo.IsReadOnly = False
            schema.Columns.Add(colvarIdCursoDordaZo)

            Dim colvarAnoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAnoInicial.ColumnName = "AnoInicial"
            colvarAnoInicial.DataType = DbType.Int32
            colvarAnoInicial.MaxLength = 0
            colvarAnoInicial.AutoIncrement = False
            colvarAnoInicial.IsNullable = False
            colvarAnoInicial.IsPrimaryKey = False
            colvarAnoInicial.IsForeignKey = False
            colvarAnoInicial.IsReadOnly = False
            schema.Columns.Add(colvarAnoInicial)

            Dim colvarTurmaAno1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTurmaAno1.ColumnName = "TurmaAno1"
            colvarTurmaAno1.DataType = DbType.Int32
            colvarTurmaAno1.MaxLength = 0
            colvarTurmaAno1.AutoIncrement = False
            colvarTurmaAno1.IsNullable = False
            colvarTurmaAno1.IsPrimaryKey = False
            colvarTurmaAno1.IsForeignKey = False
            colvarTurmaAno1.IsReadOnly = False
            schema.Columns.Add(colvarTurmaAno1)

            Dim colvarTurmaAno2 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTurmaAno2.ColumnName = "TurmaAno2"
            colvarTurmaAno2.DataType = DbType.Int32
            colvarTurmaAno2.MaxLength = 0
            colvarTurmaAno2.AutoIncrement = False
            colvarTurmaAno2.IsNullable = False
            colvarTurmaAno2.IsPrimaryKey = False
            colvarTurmaAno2.IsForeignKey = False
            colvarTurmaAno2.IsReadOnly = False
            schema.Columns.Add(colvarTurmaAno2)

            Dim colvarTurmaAno3 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTurmaAno3.ColumnName = "TurmaAno3"
            colvarTurmaAno3.DataType = DbType.Int32
            colvarTurmaAno3.MaxLength = 0
            colvarTurmaAno3.AutoIncrement = False
            colvarTurmaAno3.IsNullable = False
            colvarTurmaAno3.IsPrimaryKey = False
            colvarTurmaAno3.IsForeignKey = False
            colvarTurmaAno3.IsReadOnly = False
            schema.Columns.Add(colvarTurmaAno3)

            ' Assigning BaseSchema is what lets the Schema property's Nothing check skip a rebuild
            ' on later calls.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_OfertaCurricularDordaZo", schema)
        End If
    End Sub

    ''' <summary>
    ''' Starts a SubSonic Query over this table; going through Schema guarantees the schema is built
    ''' first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"
    ''' <summary>
    ''' Each property reads and writes by the name held in Columns, here
    ''' "PK_OfertaCurricularDordazo", the database spelling, which differs in case from the property
    ''' name; XmlAttribute serializes the value as an attribute.
    ''' </summary>
    <XmlAttribute("Pk_OfertaCurricularDordazo")> _
    Public Property Pk_OfertaCurricularDordazo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_OfertaCurricularDordazo)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_OfertaCurricularDordazo, value)
        End Set
    End Property

	<XmlAttribute("Id_CursoDordaZo")> _
	Public Property Id_CursoDordaZo() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Id_CursoDordaZo)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Id_CursoDordaZo, value)
		End Set
	End Property
	
	<XmlAttribute("AnoInicial")> _
	Public Property AnoInicial() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.AnoInicial)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.AnoInicial, value)
		End Set
	End Property
	
	<XmlAttribute("TurmaAno1")> _
	Public Property TurmaAno1() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.TurmaAno1)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.TurmaAno1, value)
		End Set
	End Property
	
	<XmlAttribute("TurmaAno2")> _
	Public Property TurmaAno2() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.TurmaAno2)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.TurmaAno2, value)
		End Set
	End Property
	
	<XmlAttribute("TurmaAno3")> _
	Public Property TurmaAno3() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.TurmaAno3)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.TurmaAno3, value)
		End Set
	End Property
	

#End Region

#Region "ActiveRecord Methods"


    ''' <summary>
    ''' Creates and saves a new row in one call; the object is already marked new by its
    ''' constructor, so Save inserts it.
    ''' </summary>
    Public Shared Sub Insert(varId_CursoDordaZo As Integer, varAnoInicial As Integer, varTurmaAno1 As Integer, varTurmaAno2 As Integer, varTurmaAno3 As Integer)
		Dim item As New OfertaCurricularDordaZo()
		
		item.Id_CursoDordaZo = varId_CursoDordaZo
		
		item.AnoInicial = varAnoInicial
		
		item.TurmaAno1 = varTurmaAno1
		
		item.TurmaAno2 = varTurmaAno2
		
		item.TurmaAno3 = varTurmaAno3
		
	
		' The saving user comes from the web request's user when an HttpContext exists, otherwise
		' from the thread's principal, as in a batch or test run.
		if HttpContext.Current is nothing then
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
		else
			item.Save(HttpContext.Current.User.Identity.Name)
		end if
    End Sub
	
	
    ''' <summary>
    ''' Overwrites every column of the row with key varPk_OfertaCurricularDordazo without reading it
    ''' first, so every value must be supplied by the caller.
    ''' </summary>
    Public Shared Sub Update(varPk_OfertaCurricularDordazo As Integer, varId_CursoDordaZo As Integer, varAnoInicial As Integer, varTurmaAno1 As Integer, varTurmaAno2 As Integer, varTurmaAno3 As Integer)
		Dim item As New OfertaCurricularDordaZo()
		
		item.Pk_OfertaCurricularDordazo = varPk_OfertaCurricularDordazo
		
		item.Id_CursoDordaZo = varId_CursoDordaZo
		
		item.AnoInicial = varAnoInicial
		
		item.TurmaAno1 = varTurmaAno1
		
		item.TurmaAno2 = varTurmaAno2
		
		item.TurmaAno3 = varTurmaAno3
		
		' Clearing IsNew is what makes Save update the existing key instead of inserting a new
		' row, since the constructor marked the object new.
		item.IsNew = False
		
		if HttpContext.Current is nothing then
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
		else
			item.Save(HttpContext.Current.User.Identity.Name)
		end if
	End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Index 0 must stay in step with the first Add in GetTableSchema; the following accessors use
    ''' 1 to 5 the same way.
    ''' </summary>
    Public Shared ReadOnly Property Pk_OfertaCurricularDordazoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Id_CursoDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AnoInicialColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property TurmaAno1Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property TurmaAno2Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property TurmaAno3Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    ''' <summary>
    ''' Database column names as spelled in the table, used by every property getter and setter.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member; this field serves
        ''' that rule.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_OfertaCurricularDordazo As String = "PK_OfertaCurricularDordazo"
        Public Shared Id_CursoDordaZo As String = "ID_CursoDordaZo"
        Public Shared AnoInicial As String = "AnoInicial"
        Public Shared TurmaAno1 As String = "TurmaAno1"
        Public Shared TurmaAno2 As String = "TurmaAno2"
        Public Shared TurmaAno3 As String = "TurmaAno3"
    End Structure

#End Region
End Class
End Namespace
