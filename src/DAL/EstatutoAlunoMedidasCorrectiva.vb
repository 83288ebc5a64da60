' Maps one row of the M_EstatutoAlunoMedidasCorrectivas table onto a SubSonic ActiveRecord. The
' table schema is built lazily, the first time a constructor or the Schema property runs, and is
' registered with the "SubSonicProvider" provider so queries can find it by table name. Typed
' properties read and write column values through GetColumnValue and SetColumnValue, and turn
' database nulls into sentinel values with companion HasValue flags. The shared Insert and Update
' helpers build a fresh instance from plain arguments and save it under the current web or thread
' user name. The Columns structure and the typed column accessors expose column names and schema
' entries for building queries.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL

'''<summary>
''' This is an ActiveRecord class which wraps the M_EstatutoAlunoMedidasCorrectivas table.
'''</summary>
<Serializable()> _
Public Class EstatutoAlunoMedidasCorrectiva
    Inherits ActiveRecord(Of EstatutoAlunoMedidasCorrectiva)
    
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Creates an unsaved record. The schema is ensured before any column value is touched, class
    ''' defaults are applied, and the object is flagged as new so Save inserts rather than updates.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. With True,
    ''' ForceDefaults is applied; with False, no default step runs at all. Either way the record is
    ''' marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults = True Then
            ForceDefaults()

        End If
        MarkNew()
    End Sub


	''' <summary>
	''' Wraps the base SetDefaults so the parameterless constructor and both loading constructors
	''' share the same default step.
	''' </summary>
	Private Sub InitSetDefaults()
		SetDefaults()
	End Sub
    
    ''' <summary>
    ''' Loads the existing row whose primary key equals keyID, after the schema and defaults are in
    ''' place.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Loads a row through LoadByParam where columnName equals columnValue. columnName is matched
    ''' against database column names, such as the strings in the Columns structure (for example
    ''' Columns.Fk_Matricula).
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
    
#End Region

#Region "Schema and Query Accessor"
	
	''' <summary>
	''' Shared schema accessor. If BaseSchema is not set yet, it triggers the build, so CreateQuery
	''' and the typed column properties can use it without constructing an instance first.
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
    ''' Every constructor calls this first. It only delegates to GetTableSchema, which skips the
    ''' build once the schema is initialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    

    
    ''' <summary>
    ''' Retrieves a default query for this object
    ''' </summary>
	Public Shared Function CreateQuery() As Query
		' Going through Schema guarantees the table description exists before the Query is bound
		' to it.
		Return New Query(Schema)
	End Function
	
	''' <summary>
	''' Builds the table description column by column. The order of the Add calls fixes the indexes
	''' 0 to 11 that the typed column properties rely on, so inserting or reordering a column here
	''' shifts every later index.
	''' </summary>
	Private Shared Sub GetTableSchema()
		
		' The guard keeps the schema from being built and registered again once it is initialized.
		' The table is placed in schema "dbo" on the "SubSonicProvider" data provider.
		If Not IsSchemaInitialized Then
		'Schema declaration
		Dim tbl As New TableSchema.Table("M_EstatutoAlunoMedidasCorrectivas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
		tbl.Columns = New TableSchema.TableColumnCollection
		tbl.SchemaName = "dbo"
				  ' Primary key column, marked AutoIncrement and not nullable. The database
				  ' assigns its value on insert, and the shared Insert helper never sets it.
				  Dim colvarPk_EstatutoAlunoMedidasCorrectivas As New TableSchema.TableColumn(tbl)
        colvarPk_EstatutoAlunoMedidasCorrectivas.ColumnName = "PK_EstatutoAlunoMedidasCorrectivas"
        colvarPk_EstatutoAlunoMedidasCorrectivas.DataType = DbType.Int32
        colvarPk_EstatutoAlunoMedidasCorrectivas.MaxLength = 0
        colvarPk_EstatutoAlunoMedidasCorrectivas.AutoIncrement = True
        colvarPk_EstatutoAlunoMedidasCorrectivas.IsNullable = False
        colvarPk_EstatutoAlunoMedidasCorrectivas.IsPrimaryKey = True
        colvarPk_EstatutoAlunoMedidasCorrectivas.IsForeignKey = False
        colvarPk_EstatutoAlunoMedidasCorrectivas.IsReadOnly = False
        
        tbl.Columns.Add(colvarPk_EstatutoAlunoMedidasCorrectivas)
        
        ' IsForeignKey is False here and for FK_MatrizCurricular, so the schema declares no
        ' relationship for either column; both are nullable integers.
        Dim colvarFk_Matricula As New TableSchema.TableColumn(tbl)
        colvarFk_Matricula.ColumnName = "FK_Matricula"
        colvarFk_Matricula.DataType = DbType.Int32
        colvarFk_Matricula.MaxLength = 0
        colvarFk_Matricula.AutoIncrement = False
        colvarFk_Matricula.IsNullable = True
        colvarFk_Matricula.IsPrimaryKey = False
        colvarFk_Matricula.IsForeignKey = False
        colvarFk_Matricula.IsReadOnly = False
        
        tbl.Columns.Add(colvarFk_Matricula)
        
        Dim colvarFk_MatrizCurricular As New TableSchema.TableColumn(tbl)
        colvarFk_MatrizCurricular.ColumnName = "FK_MatrizCurricular"
        colvarFk_MatrizCurricular.DataType = DbType.Int32
        colvarFk_MatrizCurricular.MaxLength = 0
        colvarFk_MatrizCurricular.AutoIncrement = False
        colvarFk_MatrizCurricular.IsNullable = True
        colvarFk_MatrizCurricular.IsPrimaryKey = False
        colvarFk_MatrizCurricular.IsForeignKey = False
        colvarFk_MatrizCurricular.IsReadOnly = False
        
        tbl.Columns.Add(colvarFk_MatrizCurricular)
        
        Dim colvarData As New TableSchema.TableColumn(tbl)
        colvarData.ColumnName = "Data"
        colvarData.DataType = DbType.DateTime
        colvarData.MaxLength = 0
        colvarData.AutoIncrement = False
        colvarData.IsNullable = True
        colvarData.IsPrimaryKey = False
        colvarData.IsForeignKey = False
        colvarData.IsReadOnly = False
        
        tbl.Columns.Add(colvarData)
        
        ' AnsiString columns hold non-Unicode text. The MaxLength here is 8000, against 600 for
        ' Avaliacao and 50 for CreatedBy and ModifiedBy.
        Dim colvarModalidade As New TableSchema.TableColumn(tbl)
        colvarModalidade.ColumnName = "Modalidade"
        colvarModalidade.DataType = DbType.AnsiString
        colvarModalidade.MaxLength = 8000
        colvarModalidade.AutoIncrement = False
        colvarModalidade.IsNullable = True
        colvarModalidade.IsPrimaryKey = False
        colvarModalidade.IsForeignKey = False
        colvarModalidade.IsReadOnly = False
        
        tbl.Columns.Add(colvarModalidade)
        
        Dim colvarAvaliacao As New TableSchema.TableColumn(tbl)
        colvarAvaliacao.ColumnName = "Avaliacao"
        colvarAvaliacao.DataType = DbType.AnsiString
        colvarAvaliacao.MaxLength = 600
        colvarAvaliacao.AutoIncrement = False
        colvarAvaliacao.IsNullable = True
        colvarAvaliacao.IsPrimaryKey = False
        colvarAvaliacao.IsForeignKey = False
        colvarAvaliacao.IsReadOnly = False
        
        tbl.Columns.Add(colvarAvaliacao)
        
        ' The four audit columns (CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) are declared like
        ' any other nullable column, with IsReadOnly False.
        Dim colvarCreatedOn As New TableSchema.TableColumn(tbl)
        colvarCreatedOn.ColumnName = "CreatedOn"
        colvarCreatedOn.DataType = DbType.DateTime
        colvarCreatedOn.MaxLength = 0
        colvarCreatedOn.AutoIncrement = False
        colvarCreatedOn.IsNullable = True
        colvarCreatedOn.IsPrimaryKey = False
        colvarCreatedOn.IsForeignKey = False
        colvarCreatedOn.IsReadOnly = False
        
        tbl.Columns.Add(colvarCreatedOn)
        
        Dim colvarCreatedBy As New TableSchema.TableColumn(tbl)
        colvarCreatedBy.ColumnName = "CreatedBy"
        colvarCreatedBy.DataType = DbType.AnsiString
        colvarCreatedBy.MaxLength = 50
        colvarCreatedBy.AutoIncrement = False
        colvarCreatedBy.IsNullable = True
        colvarCreatedBy.IsPrimaryKey = False
        colvarCreatedBy.IsForeignKey = False
        colvarCreatedBy.IsReadOnly = False
        
        tbl.Columns.Add(colvarCreatedBy)
        
        Dim colvarModifiedOn As New TableSchema.TableColumn(tbl)
        colvarModifiedOn.ColumnName = "ModifiedOn"
        colvarModifiedOn.DataType = DbType.DateTime
        colvarModifiedOn.MaxLength = 0
        colvarModifiedOn.AutoIncrement = False
        colvarModifiedOn.IsNullable = True
        colvarModifiedOn.IsPrimaryKey = False
        colvarModifiedOn.IsForeignKey = False
        colvarModifiedOn.IsReadOnly = False
        
        tbl.Columns.Add(colvarModifiedOn)
        
        Dim colvarModifiedBy As New TableSchema.TableColumn(tbl)
        colvarModifiedBy.ColumnName = "ModifiedBy"
        colvarModifiedBy.DataType = DbType.AnsiString
        colvarModifiedBy.MaxLength = 50
        colvarModifiedBy.AutoIncrement = False
        colvarModifiedBy.IsNullable = True
        colvarModifiedBy.IsPrimaryKey = False
        colvarModifiedBy.IsForeignKey = False
        colvarModifiedBy.IsReadOnly = False
        
        tbl.Columns.Add(colvarModifiedBy)
        
        ' The two counts at indexes 10 and 11 are nullable integers. Their properties follow the
        ' same null-to-zero convention as the two FK columns.
        Dim colvarFaltasJustificadasRecupera As New TableSchema.TableColumn(tbl)
        colvarFaltasJustificadasRecupera.ColumnName = "FaltasJustificadasRecupera"
        colvarFaltasJustificadasRecupera.DataType = DbType.Int32
        colvarFaltasJustificadasRecupera.MaxLength = 0
        colvarFaltasJustificadasRecupera.AutoIncrement = False
        colvarFaltasJustificadasRecupera.IsNullable = True
        colvarFaltasJustificadasRecupera.IsPrimaryKey = False
        colvarFaltasJustificadasRecupera.IsForeignKey = False
        colvarFaltasJustificadasRecupera.IsReadOnly = False
        
        tbl.Columns.Add(colvarFaltasJustificadasRecupera)
        
        Dim colvarFaltasInJustificadasRecupera As New TableSchema.TableColumn(tbl)
        colvarFaltasInJustificadasRecupera.ColumnName = "FaltasInJustificadasRecupera"
        colvarFaltasInJustificadasRecupera.DataType = DbType.Int32
        colvarFaltasInJustificadasRecupera.MaxLength = 0
        colvarFaltasInJustificadasRecupera.AutoIncrement = False
        colvarFaltasInJustificadasRecupera.IsNullable = True
        colvarFaltasInJustificadasRecupera.IsPrimaryKey = False
        colvarFaltasInJustificadasRecupera.IsForeignKey = False
        colvarFaltasInJustificadasRecupera.IsReadOnly = False
        
        tbl.Columns.Add(colvarFaltasInJustificadasRecupera)
        
        ' The finished table is stored as the shared BaseSchema that the Schema property returns.
        ' It is then added to the provider under the table name, so queries built elsewhere can
        ' look it up.
        BaseSchema = tbl
		'add this schema to the provider
		'so we can query it later
		DataService.Providers("SubSonicProvider").AddSchema("M_EstatutoAlunoMedidasCorrectivas",tbl)
        End If
        
    End Sub
    
#End Region
    
#Region "Props"
	  
    ''' <summary>
    ''' The key is read as a plain Integer with no null handling, matching its non-nullable schema
    ''' definition.
    ''' </summary>
    <XmlAttribute("Pk_EstatutoAlunoMedidasCorrectivas")> _
    Public Property [Pk_EstatutoAlunoMedidasCorrectivas] As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EstatutoAlunoMedidasCorrectivas)
        End Get
        Set 
            SetColumnValue(Columns.Pk_EstatutoAlunoMedidasCorrectivas, value)
            
        End Set
    End Property
      
    <XmlAttribute("Fk_Matricula")> _
    Public Property [Fk_Matricula] As Integer
        Get
            ' A database null is reported as 0, so this property alone cannot tell null from a
            ' stored 0; Fk_MatriculaHasValue makes that distinction. Assigning any Integer through
            ' the setter stores a non-null value.
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula)
            If Not currentValue.HasValue Then
                Return 0
            Else
                Return currentValue.Value
            End If
        End Get
        Set 
            SetColumnValue(Columns.Fk_Matricula, value)
            
        End Set
    End Property

    ''' <summary>
    ''' Companion flag, excluded from XML serialization. Reading it reports whether the column is
    ''' non-null. Writing False stores Nothing (null). Writing True on a null column stores 0, and
    ''' writing True when a value already exists leaves that value unchanged.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_MatriculaHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Matricula)
        
            ' Example: with the column null, setting True makes Fk_Matricula read 0 and this flag
            ' read True. Setting False afterwards returns the column to null, and the getter again
            ' reads 0.
            If Not value Then
                SetColumnValue(Columns.Fk_Matricula, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.Fk_Matricula, 0)
            End If
        End Set
    End Property
      
    ''' <summary>
    ''' Same null-to-0 convention as Fk_Matricula, with Fk_MatrizCurricularHasValue as its null
    ''' flag.
    ''' </summary>
    <XmlAttribute("Fk_MatrizCurricular")> _
    Public Property [Fk_MatrizCurricular] As Integer
        Get
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
            If Not currentValue.HasValue Then
                Return 0
            Else
                Return currentValue.Value
            End If
        End Get
        Set 
            SetColumnValue(Columns.Fk_MatrizCurricular, value)
            
        End Set
    End Property

    <XmlIgnore()> _
    Public Property [Fk_MatrizCurricularHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
        
            If Not value Then
                SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.Fk_MatrizCurricular, 0)
            End If
        End Set
    End Property
      
    <XmlAttribute("Data")> _
    Public Property [Data] As DateTime
        Get
            Dim result As DateTime
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
            If Not currentValue.HasValue Then
                ' A null date is reported as 1 January 1900 rather than raising an error, so that
                ' date acts as a sentinel. Check DataHasValue before treating the result as a real
                ' date.
                result = New DateTime(1900, 1, 1)
            Else
                result = currentValue.Value
            End If
            Return result
        End Get
        Set 
            SetColumnValue(Columns.Data, value)
            
        End Set
    End Property

    ''' <summary>
    ''' This flag is the only way to tell a null Data from a stored 1900-01-01.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [DataHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
        
            If Not value Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                ' Turning the flag on for a null date stores the same 1900-01-01 that the getter
                ' already returns for null. The getter's output does not change, but DataHasValue
                ' now reads True and the date becomes a real stored value.
                SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
      
    ''' <summary>
    ''' String columns are returned as stored, with no sentinel, so a null stays Nothing and needs
    ''' no HasValue companion. The setter does no length check against the schema's MaxLength.
    ''' </summary>
    <XmlAttribute("Modalidade")> _
    Public Property [Modalidade] As String
        Get
            Return GetColumnValue(Of String)(Columns.Modalidade)
        End Get
        Set 
            SetColumnValue(Columns.Modalidade, value)
            
        End Set
    End Property
      
    <XmlAttribute("Avaliacao")> _
    Public Property [Avaliacao] As String
        Get
            Return GetColumnValue(Of String)(Columns.Avaliacao)
        End Get
        Set 
            SetColumnValue(Columns.Avaliacao, value)
            
        End Set
    End Property
      
    ''' <summary>
    ''' CreatedOn and ModifiedOn use the same 1900-01-01 sentinel convention as Data, each with its
    ''' own HasValue flag.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property [CreatedOn] As DateTime
        Get
            Dim result As DateTime
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not currentValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = currentValue.Value
            End If
            Return result
        End Get
        Set 
            SetColumnValue(Columns.CreatedOn, value)
            
        End Set
    End Property

    <XmlIgnore()> _
    Public Property [CreatedOnHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
        
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
      
    <XmlAttribute("CreatedBy")> _
    Public Property [CreatedBy] As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set 
            SetColumnValue(Columns.CreatedBy, value)
            
        End Set
    End Property
      
    <XmlAttribute("ModifiedOn")> _
    Public Property [ModifiedOn] As DateTime
        Get
            Dim result As DateTime
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not currentValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = currentValue.Value
            End If
            Return result
        End Get
        Set 
            SetColumnValue(Columns.ModifiedOn, value)
            
        End Set
    End Property

    <XmlIgnore()> _
    Public Property [ModifiedOnHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
        
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
      
    <XmlAttribute("ModifiedBy")> _
    Public Property [ModifiedBy] As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set 
            SetColumnValue(Columns.ModifiedBy, value)
            
        End Set
    End Property
      
    ''' <summary>
    ''' Count column with the same null-to-0 convention as the FK columns.
    ''' FaltasJustificadasRecuperaHasValue distinguishes a null from a stored 0.
    ''' </summary>
    <XmlAttribute("FaltasJustificadasRecupera")> _
    Public Property [FaltasJustificadasRecupera] As Integer
        Get
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasJustificadasRecupera)
            If Not currentValue.HasValue Then
                Return 0
            Else
                Return currentValue.Value
            End If
        End Get
        Set 
            SetColumnValue(Columns.FaltasJustificadasRecupera, value)
            
        End Set
    End Property

    <XmlIgnore()> _
    Public Property [FaltasJustificadasRecuperaHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasJustificadasRecupera) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasJustificadasRecupera)
        
            If Not value Then
                SetColumnValue(Columns.FaltasJustificadasRecupera, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.FaltasJustificadasRecupera, 0)
            End If
        End Set
    End Property
      
    ''' <summary>
    ''' Same convention again; both Faltas counts read 0 when the column is null.
    ''' </summary>
    <XmlAttribute("FaltasInJustificadasRecupera")> _
    Public Property [FaltasInJustificadasRecupera] As Integer
        Get
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasInJustificadasRecupera)
            If Not currentValue.HasValue Then
                Return 0
            Else
                Return currentValue.Value
            End If
        End Get
        Set 
            SetColumnValue(Columns.FaltasInJustificadasRecupera, value)
            
        End Set
    End Property

    <XmlIgnore()> _
    Public Property [FaltasInJustificadasRecuperaHasValue] As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasInJustificadasRecupera) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set 
            Dim currentValue As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.FaltasInJustificadasRecupera)
        
            If Not value Then
                SetColumnValue(Columns.FaltasInJustificadasRecupera, Nothing)
            ElseIf value And Not currentValue.HasValue Then
                SetColumnValue(Columns.FaltasInJustificadasRecupera, 0)
            End If
        End Set
    End Property
    
#End Region

#Region "Inserts and Updates"
		
    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    '''</summary>
Public Shared Sub Insert(varFk_Matricula As Integer,varFk_MatrizCurricular As Integer,varData As DateTime,varModalidade As String,varAvaliacao As String,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFaltasJustificadasRecupera As Integer,varFaltasInJustificadasRecupera As Integer)
	' The constructor marks the fresh instance as new, so Save issues an insert, and the key is
	' left for the database to generate. Every argument is non-nullable, so this helper cannot
	' store null: integers and dates are always written as actual values.
	Dim item As New EstatutoAlunoMedidasCorrectiva()
	
		item.Fk_Matricula = varFk_Matricula
	
		item.Fk_MatrizCurricular = varFk_MatrizCurricular
	
		item.Data = varData
	
		item.Modalidade = varModalidade
	
		item.Avaliacao = varAvaliacao
	
		item.CreatedOn = varCreatedOn
	
		item.CreatedBy = varCreatedBy
	
		item.ModifiedOn = varModifiedOn
	
		item.ModifiedBy = varModifiedBy
	
		item.FaltasJustificadasRecupera = varFaltasJustificadasRecupera
	
		item.FaltasInJustificadasRecupera = varFaltasInJustificadasRecupera
	
	' Inside an ASP.NET request, the request user's name is passed to Save. Otherwise the current
	' thread principal's name is used.
	If System.Web.HttpContext.Current IsNot Nothing Then
		item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	Else
		item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	End If
End Sub

    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    '''</summary>
Public Shared Sub Update(varPk_EstatutoAlunoMedidasCorrectivas As Integer,varFk_Matricula As Integer,varFk_MatrizCurricular As Integer,varData As DateTime,varModalidade As String,varAvaliacao As String,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFaltasJustificadasRecupera As Integer,varFaltasInJustificadasRecupera As Integer)
	' Builds the row in memory without loading it first. Every column, including CreatedOn and
	' CreatedBy, is overwritten with the supplied arguments, and the key argument picks the row.
	Dim item As New EstatutoAlunoMedidasCorrectiva()
	
		item.Pk_EstatutoAlunoMedidasCorrectivas = varPk_EstatutoAlunoMedidasCorrectivas
	
		item.Fk_Matricula = varFk_Matricula
	
		item.Fk_MatrizCurricular = varFk_MatrizCurricular
	
		item.Data = varData
	
		item.Modalidade = varModalidade
	
		item.Avaliacao = varAvaliacao
	
		item.CreatedOn = varCreatedOn
	
		item.CreatedBy = varCreatedBy
	
		item.ModifiedOn = varModifiedOn
	
		item.ModifiedBy = varModifiedBy
	
		item.FaltasJustificadasRecupera = varFaltasJustificadasRecupera
	
		item.FaltasInJustificadasRecupera = varFaltasInJustificadasRecupera
	
		' Clearing IsNew makes Save issue an update against the row with the given key. Without
		' this step, the new-record flag set by the constructor would make Save insert a new row.
		item.IsNew = false
	If System.Web.HttpContext.Current IsNot Nothing Then
		item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	Else
		item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	End If
End Sub

#End Region

#Region "Typed Columns"
    
    Public Shared ReadOnly Property [Pk_EstatutoAlunoMedidasCorrectivasColumn]() As TableSchema.TableColumn
        Get
            ' Index 0 is the first column added in GetTableSchema. Each accessor below uses its
            ' column's position in that Add order.
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property [Fk_MatriculaColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property [Fk_MatrizCurricularColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property [DataColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property [ModalidadeColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property [AvaliacaoColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    Public Shared ReadOnly Property [CreatedOnColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property [CreatedByColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    
    Public Shared ReadOnly Property [ModifiedOnColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    
    Public Shared ReadOnly Property [ModifiedByColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    
    Public Shared ReadOnly Property [FaltasJustificadasRecuperaColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 11 is the last column added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property [FaltasInJustificadasRecuperaColumn]() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property
    
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column names as used in the database and in queries. Each string must match the ColumnName
    ''' set in GetTableSchema exactly, such as "PK_EstatutoAlunoMedidasCorrectivas" with uppercase
    ''' PK even though the property is spelled Pk_.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field fills
        ''' that role. Callers use the shared name fields.
        ''' </summary>
        Public x As Integer
        Public Shared Pk_EstatutoAlunoMedidasCorrectivas As String = "PK_EstatutoAlunoMedidasCorrectivas"
        Public Shared Fk_Matricula As String = "FK_Matricula"
        Public Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
        Public Shared Data As String = "Data"
        Public Shared Modalidade As String = "Modalidade"
        Public Shared Avaliacao As String = "Avaliacao"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared FaltasJustificadasRecupera As String = "FaltasJustificadasRecupera"
        Public Shared FaltasInJustificadasRecupera As String = "FaltasInJustificadasRecupera"

    End Structure
    
#End Region
    
End Class

End Namespace
