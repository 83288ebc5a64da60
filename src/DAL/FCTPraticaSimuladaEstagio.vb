' Maps rows of the M_FCTPraticaSimuladaEstagio table to objects through SubSonic's ActiveRecord
' base. Every constructor calls SetSQLProps first, so the shared table schema is built and
' registered before defaults are applied or a row is loaded. Each property reads and writes the
' base class's column store through GetColumnValue and SetColumnValue, keyed by the name strings
' in the Columns structure. Nullable columns come in pairs: a value property that hides NULL
' behind a fallback, and a HasValue property that shows or sets NULL. The shared Insert and Update
' helpers fill a fresh instance and save it under the current user's name, and the typed column
' accessors pick schema columns by their position in the order GetTableSchema adds them.
Imports SubSonic
Imports SubSonic.Utilities
Imports System
Imports System.Data
Imports System.Xml.Serialization
Namespace DAL
  ' ActiveRecord class which wraps the M_FCTPraticaSimuladaEstagio table
  <Serializable()> _
  Public Class FCTPraticaSimuladaEstagio
Inherits ActiveRecord(Of FCTPraticaSimuladaEstagio)
    #Region " .ctors and Default Settings "
    
    ''' <summary>
    ''' Builds an unsaved record in three steps: the schema must exist before SetDefaults can work
    ''' on its columns, and MarkNew is called last so that a later Save inserts a row instead of
    ''' updating one.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew
    End Sub
    
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls InitSetDefaults. Passing False
    ''' leaves the column store with no defaults at all, and passing True applies only what
    ''' ForceDefaults supplies.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
      SetSQLProps
      If useDatabaseDefaults Then
        ForceDefaults
	  End If
      MarkNew
    End Sub
    
    ''' <summary>
    ''' Shared by three constructors so each applies the base class defaults at the same point,
    ''' after the schema is ready.
    ''' </summary>
    Private sub InitSetDefaults()
      SetDefaults
    End Sub
    
    ''' <summary>
    ''' Defaults are applied first, and then the row whose primary key equals keyID is loaded over
    ''' them. The key is matched against PK_FCTPraticaSimuladaEstagio, the only column flagged
    ''' IsPrimaryKey.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub
     
    ''' <summary>
    ''' Loads by an arbitrary column rather than the key. The columnName is compared with schema
    ''' names, so the constants in the Columns structure are the spelling to pass.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
      SetSQLProps
      InitSetDefaults
      LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Only delegates to GetTableSchema. It is Shared, so the schema it prepares is one per type,
    ''' not one per instance.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
      GetTableSchema()
    End Sub
    
#End Region
    
#Region " Schema and Query Accessors  "
    ''' <summary>
    ''' Lazily builds the schema on first access, so shared callers such as CreateQuery or the typed
    ''' column accessors work even before any instance is constructed. After the first build,
    ''' BaseSchema is returned directly.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
      Get
        If BaseSchema Is Nothing Then
          SetSQLProps
        End If
        Return BaseSchema
      End Get
    End Property
    
    ''' <summary>
    ''' Runs its body only while IsSchemaInitialized is false. Repeated calls from every constructor
    ''' and from Schema therefore reuse the single schema instead of rebuilding it.
    ''' </summary>
    Private Shared Sub GetTableSchema()     
      If Not IsSchemaInitialized Then  
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("M_FCTPraticaSimuladaEstagio", TableType.Table, DataService.GetInstance("SubSonicProvider"))
        ' The collection starts empty, and the order of the Add calls below fixes each column's
        ' index. The typed column accessors further down depend on that order.
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns
        
        Dim colvarPkFCTPraticaSimuladaEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        ' Index 0 is the identity key: a non-null Int32 with AutoIncrement set, so inserts leave
        ' its value to the database.
        colvarPkFCTPraticaSimuladaEstagio.ColumnName = "PK_FCTPraticaSimuladaEstagio"
        colvarPkFCTPraticaSimuladaEstagio.DataType = DbType.Int32
        colvarPkFCTPraticaSimuladaEstagio.MaxLength = 0
        colvarPkFCTPraticaSimuladaEstagio.AutoIncrement = True
        colvarPkFCTPraticaSimuladaEstagio.IsNullable = False
        colvarPkFCTPraticaSimuladaEstagio.IsPrimaryKey = True
        colvarPkFCTPraticaSimuladaEstagio.IsForeignKey = False
        colvarPkFCTPraticaSimuladaEstagio.IsReadOnly = False
        
        schema.Columns.Add(colvarPkFCTPraticaSimuladaEstagio)
		
        ' Index 1 is a nullable Int32. It has IsForeignKey False here, and no navigation property
        ' exists for it in the ForeignKey region.
        Dim colvarFkLinhaMatriculaModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarFkLinhaMatriculaModulo.ColumnName = "FK_LinhaMatriculaModulo"
        colvarFkLinhaMatriculaModulo.DataType = DbType.Int32
        colvarFkLinhaMatriculaModulo.MaxLength = 0
        colvarFkLinhaMatriculaModulo.AutoIncrement = False
        colvarFkLinhaMatriculaModulo.IsNullable = True
        colvarFkLinhaMatriculaModulo.IsPrimaryKey = False
        colvarFkLinhaMatriculaModulo.IsForeignKey = False
        colvarFkLinhaMatriculaModulo.IsReadOnly = False
        
        schema.Columns.Add(colvarFkLinhaMatriculaModulo)
		
        ' Index 2. All Double and DateTime columns use MaxLength 0 because the length limit
        ' applies only to the string columns further down.
        Dim colvarHorasPS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarHorasPS.ColumnName = "HorasPS"
        colvarHorasPS.DataType = DbType.[Double]
        colvarHorasPS.MaxLength = 0
        colvarHorasPS.AutoIncrement = False
        colvarHorasPS.IsNullable = True
        colvarHorasPS.IsPrimaryKey = False
        colvarHorasPS.IsForeignKey = False
        colvarHorasPS.IsReadOnly = False
        
        schema.Columns.Add(colvarHorasPS)
		
        Dim colvarNotaPS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarNotaPS.ColumnName = "NotaPS"
        colvarNotaPS.DataType = DbType.[Double]
        colvarNotaPS.MaxLength = 0
        colvarNotaPS.AutoIncrement = False
        colvarNotaPS.IsNullable = True
        colvarNotaPS.IsPrimaryKey = False
        colvarNotaPS.IsForeignKey = False
        colvarNotaPS.IsReadOnly = False
        
        schema.Columns.Add(colvarNotaPS)
		
        ' Index 4 is the first DateTime column. All of the table's dates are nullable, which is
        ' why each one gets a HasValue companion property.
        Dim colvarDataNotaPS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarDataNotaPS.ColumnName = "DataNotaPS"
        colvarDataNotaPS.DataType = DbType.DateTime
        colvarDataNotaPS.MaxLength = 0
        colvarDataNotaPS.AutoIncrement = False
        colvarDataNotaPS.IsNullable = True
        colvarDataNotaPS.IsPrimaryKey = False
        colvarDataNotaPS.IsForeignKey = False
        colvarDataNotaPS.IsReadOnly = False
        
        schema.Columns.Add(colvarDataNotaPS)
		
        Dim colvarHorasEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarHorasEstagio.ColumnName = "HorasEstagio"
        colvarHorasEstagio.DataType = DbType.[Double]
        colvarHorasEstagio.MaxLength = 0
        colvarHorasEstagio.AutoIncrement = False
        colvarHorasEstagio.IsNullable = True
        colvarHorasEstagio.IsPrimaryKey = False
        colvarHorasEstagio.IsForeignKey = False
        colvarHorasEstagio.IsReadOnly = False
        
        schema.Columns.Add(colvarHorasEstagio)
		
        Dim colvarNotaEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarNotaEstagio.ColumnName = "NotaEstagio"
        colvarNotaEstagio.DataType = DbType.[Double]
        colvarNotaEstagio.MaxLength = 0
        colvarNotaEstagio.AutoIncrement = False
        colvarNotaEstagio.IsNullable = True
        colvarNotaEstagio.IsPrimaryKey = False
        colvarNotaEstagio.IsForeignKey = False
        colvarNotaEstagio.IsReadOnly = False
        
        schema.Columns.Add(colvarNotaEstagio)
		
        Dim colvarDataNotaEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarDataNotaEstagio.ColumnName = "DataNotaEstagio"
        colvarDataNotaEstagio.DataType = DbType.DateTime
        colvarDataNotaEstagio.MaxLength = 0
        colvarDataNotaEstagio.AutoIncrement = False
        colvarDataNotaEstagio.IsNullable = True
        colvarDataNotaEstagio.IsPrimaryKey = False
        colvarDataNotaEstagio.IsForeignKey = False
        colvarDataNotaEstagio.IsReadOnly = False
        
        schema.Columns.Add(colvarDataNotaEstagio)
		
        Dim colvarHorasAno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarHorasAno.ColumnName = "HorasAno"
        colvarHorasAno.DataType = DbType.[Double]
        colvarHorasAno.MaxLength = 0
        colvarHorasAno.AutoIncrement = False
        colvarHorasAno.IsNullable = True
        colvarHorasAno.IsPrimaryKey = False
        colvarHorasAno.IsForeignKey = False
        colvarHorasAno.IsReadOnly = False
        
        schema.Columns.Add(colvarHorasAno)
		
        ' Indexes 9 to 14 hold the audit pairs Created, Modified and Deleted, each made of a
        ' nullable DateTime followed by a user-name string.
        Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarCreatedOn.ColumnName = "CreatedOn"
        colvarCreatedOn.DataType = DbType.DateTime
        colvarCreatedOn.MaxLength = 0
        colvarCreatedOn.AutoIncrement = False
        colvarCreatedOn.IsNullable = True
        colvarCreatedOn.IsPrimaryKey = False
        colvarCreatedOn.IsForeignKey = False
        colvarCreatedOn.IsReadOnly = False
        
        schema.Columns.Add(colvarCreatedOn)
		
        ' The user-name columns are AnsiString, which is non-Unicode, and each declares a
        ' MaxLength of 250 characters.
        Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarCreatedBy.ColumnName = "CreatedBy"
        colvarCreatedBy.DataType = DbType.AnsiString
        colvarCreatedBy.MaxLength = 250
        colvarCreatedBy.AutoIncrement = False
        colvarCreatedBy.IsNullable = True
        colvarCreatedBy.IsPrimaryKey = False
        colvarCreatedBy.IsForeignKey = False
        colvarCreatedBy.IsReadOnly = False
        
        schema.Columns.Add(colvarCreatedBy)
		
        Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarModifiedOn.ColumnName = "ModifiedOn"
        colvarModifiedOn.DataType = DbType.DateTime
        colvarModifiedOn.MaxLength = 0
        colvarModifiedOn.AutoIncrement = False
        colvarModifiedOn.IsNullable = True
        colvarModifiedOn.IsPrimaryKey = False
        colvarModifiedOn.IsForeignKey = False
        colvarModifiedOn.IsReadOnly = False
        
        schema.Columns.Add(colvarModifiedOn)
		
        Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarModifiedBy.ColumnName = "ModifiedBy"
        colvarModifiedBy.DataType = DbType.AnsiString
        colvarModifiedBy.MaxLength = 250
        colvarModifiedBy.AutoIncrement = False
        colvarModifiedBy.IsNullable = True
        colvarModifiedBy.IsPrimaryKey = False
        colvarModifiedBy.IsForeignKey = False
        colvarModifiedBy.IsReadOnly = False
        
        schema.Columns.Add(colvarModifiedBy)
		
        Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarDeletedOn.ColumnName = "DeletedOn"
        colvarDeletedOn.DataType = DbType.DateTime
        colvarDeletedOn.MaxLength = 0
        colvarDeletedOn.AutoIncrement = False
        colvarDeletedOn.IsNullable = True
        colvarDeletedOn.IsPrimaryKey = False
        colvarDeletedOn.IsForeignKey = False
        colvarDeletedOn.IsReadOnly = False
        
        schema.Columns.Add(colvarDeletedOn)
		
        Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)        
        colvarDeletedBy.ColumnName = "DeletedBy"
        colvarDeletedBy.DataType = DbType.AnsiString
        colvarDeletedBy.MaxLength = 250
        colvarDeletedBy.AutoIncrement = False
        colvarDeletedBy.IsNullable = True
        colvarDeletedBy.IsPrimaryKey = False
        colvarDeletedBy.IsForeignKey = False
        colvarDeletedBy.IsReadOnly = False
        
        schema.Columns.Add(colvarDeletedBy)
		
        
        ' BaseSchema is stored before the schema is registered with the SubSonicProvider under the
        ' table name. Later lookups through either the class or the provider then see the same
        ' schema object.
        BaseSchema = schema
        ' Add this TableSchema to the Global TablSchema Collection
        DataService.Providers("SubSonicProvider").AddSchema("M_FCTPraticaSimuladaEstagio",schema)
      End If
    End Sub
    
    ''' <summary>
    ''' Reads Schema rather than BaseSchema, so building a query also triggers the lazy schema setup
    ''' when nothing else has yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
      Return New Query(Schema)
    End Function
    
#End Region

#Region "Props"
	''' <summary>
	''' The key is read as a plain Integer with no nullable wrapper, because the column is non-null.
	''' </summary>
	<XmlAttribute("Pk_FCTPraticaSimuladaEstagio")> _
	Public Property Pk_FCTPraticaSimuladaEstagio As Integer
	Get
		   Return GetColumnValue(Of Integer)(Columns.Pk_FCTPraticaSimuladaEstagio)
	End Get
	Set(value As Integer)
		   SetColumnValue(Columns.Pk_FCTPraticaSimuladaEstagio, value)
	End Set
	End Property
	 
	<XmlAttribute("Fk_LinhaMatriculaModulo")> _
	Public Property Fk_LinhaMatriculaModulo As Integer
	Get
		   ' GetValueOrDefault turns a NULL column into 0, so a stored 0 and a missing value look
		   ' the same here. Check Fk_LinhaMatriculaModuloHasValue to tell them apart.
		   Return GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaModulo).GetValueOrDefault
	End Get
	Set(value As Integer)
		   SetColumnValue(Columns.Fk_LinhaMatriculaModulo, value)
	End Set
	End Property
	''' <summary>
	''' XmlIgnore keeps this flag out of serialized output, so only the value attribute is written.
	''' With NULL in the column, the value property still produces 0.
	''' </summary>
	<XmlIgnore()> _
	Public Property Fk_LinhaMatriculaModuloHasValue As Boolean
	Get
		   ' Reports whether the column holds a value, reading the same stored value the getter
		   ' above falls back from.
		   Return GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaModulo).HasValue
	End Get
	Set(value As Boolean)
		' The current stored value is read first so that setting True can tell whether a value
		' already exists.
		Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaModulo)
		If (Not value) Then
				' Setting False writes Nothing, which clears the column to NULL. Example: if the
				' column holds 7 and this is set to False, the value property then returns 0 and
				' HasValue returns False.
				SetColumnValue(Columns.Fk_LinhaMatriculaModulo, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				' Setting True writes 0 only when the column is NULL, so an existing value is
				' never overwritten. Example: with 7 stored, setting True keeps 7; with NULL
				' stored, it becomes 0.
				SetColumnValue(Columns.Fk_LinhaMatriculaModulo, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("HorasPS")> _
	Public Property HorasPS As Double
	Get
		   ' A NULL number of hours reads as 0.0. HorasPSHasValue is the only way to tell it apart
		   ' from a real zero.
		   Return GetColumnValue(Of Double?)(Columns.HorasPS).GetValueOrDefault
	End Get
	Set(value As Double)
		   SetColumnValue(Columns.HorasPS, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property HorasPSHasValue As Boolean
	Get
		   Return GetColumnValue(Of Double?)(Columns.HorasPS).HasValue
	End Get
	Set(value As Boolean)
		' Follows the same pattern as Fk_LinhaMatriculaModuloHasValue: False clears the column to
		' NULL, and True fills in 0 only when it is empty.
		Dim valueInDb As Double? = GetColumnValue(Of Double?)(Columns.HorasPS)
		If (Not value) Then
				SetColumnValue(Columns.HorasPS, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.HorasPS, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("NotaPS")> _
	Public Property NotaPS As Double
	Get
		   ' The grade reads as 0.0 when NULL. Anyone who shows or averages grades should check
		   ' NotaPSHasValue first so missing grades are not counted as zeros.
		   Return GetColumnValue(Of Double?)(Columns.NotaPS).GetValueOrDefault
	End Get
	Set(value As Double)
		   SetColumnValue(Columns.NotaPS, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property NotaPSHasValue As Boolean
	Get
		   Return GetColumnValue(Of Double?)(Columns.NotaPS).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As Double? = GetColumnValue(Of Double?)(Columns.NotaPS)
		If (Not value) Then
				SetColumnValue(Columns.NotaPS, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.NotaPS, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("DataNotaPS")> _
	Public Property DataNotaPS As DateTime
	Get
		   ' Date getters fall back to the DateTime built from 1900, 1, 1 instead of DateTime's
		   ' own default. Callers see that fixed value whenever the column is NULL.
		   Return GetColumnValue(Of DateTime?)(Columns.DataNotaPS).GetValueOrDefault(New DateTime(1900, 1, 1))
	End Get
	Set(value As DateTime)
		   SetColumnValue(Columns.DataNotaPS, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property DataNotaPSHasValue As Boolean
	Get
		   Return GetColumnValue(Of DateTime?)(Columns.DataNotaPS).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNotaPS)
		If (Not value) Then
				SetColumnValue(Columns.DataNotaPS, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				' Setting HasValue True on an empty date column writes the getter's fallback
				' value. Afterwards the getter returns the same DateTime as before, but HasValue
				' now reports True and the row stores a real date.
				SetColumnValue(Columns.DataNotaPS, New DateTime(1900, 1, 1))
		End If
	End Set
	End Property
 
	<XmlAttribute("HorasEstagio")> _
	Public Property HorasEstagio As Double
	Get
		   ' Reads as 0.0 when NULL, like the other Double columns. HorasEstagioHasValue separates
		   ' a missing value from an actual zero.
		   Return GetColumnValue(Of Double?)(Columns.HorasEstagio).GetValueOrDefault
	End Get
	Set(value As Double)
		   SetColumnValue(Columns.HorasEstagio, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property HorasEstagioHasValue As Boolean
	Get
		   Return GetColumnValue(Of Double?)(Columns.HorasEstagio).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As Double? = GetColumnValue(Of Double?)(Columns.HorasEstagio)
		If (Not value) Then
				SetColumnValue(Columns.HorasEstagio, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.HorasEstagio, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("NotaEstagio")> _
	Public Property NotaEstagio As Double
	Get
		   ' A NULL grade becomes 0.0 here. NotaEstagioHasValue tells the two apart.
		   Return GetColumnValue(Of Double?)(Columns.NotaEstagio).GetValueOrDefault
	End Get
	Set(value As Double)
		   SetColumnValue(Columns.NotaEstagio, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property NotaEstagioHasValue As Boolean
	Get
		   Return GetColumnValue(Of Double?)(Columns.NotaEstagio).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As Double? = GetColumnValue(Of Double?)(Columns.NotaEstagio)
		If (Not value) Then
				SetColumnValue(Columns.NotaEstagio, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.NotaEstagio, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("DataNotaEstagio")> _
	Public Property DataNotaEstagio As DateTime
	Get
		   ' Falls back to the same fixed DateTime as the other date getters when NULL.
		   Return GetColumnValue(Of DateTime?)(Columns.DataNotaEstagio).GetValueOrDefault(New DateTime(1900, 1, 1))
	End Get
	Set(value As DateTime)
		   SetColumnValue(Columns.DataNotaEstagio, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property DataNotaEstagioHasValue As Boolean
	Get
		   Return GetColumnValue(Of DateTime?)(Columns.DataNotaEstagio).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNotaEstagio)
		If (Not value) Then
				SetColumnValue(Columns.DataNotaEstagio, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.DataNotaEstagio, New DateTime(1900, 1, 1))
		End If
	End Set
	End Property
 
	<XmlAttribute("HorasAno")> _
	Public Property HorasAno As Double
	Get
		   ' Reads as 0.0 when NULL. The schema has no rule tying it to HorasPS or HorasEstagio.
		   Return GetColumnValue(Of Double?)(Columns.HorasAno).GetValueOrDefault
	End Get
	Set(value As Double)
		   SetColumnValue(Columns.HorasAno, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property HorasAnoHasValue As Boolean
	Get
		   Return GetColumnValue(Of Double?)(Columns.HorasAno).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As Double? = GetColumnValue(Of Double?)(Columns.HorasAno)
		If (Not value) Then
				SetColumnValue(Columns.HorasAno, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.HorasAno, 0)
		End If
	End Set
	End Property
 
	<XmlAttribute("CreatedOn")> _
	Public Property CreatedOn As DateTime
	Get
		   ' The audit dates follow the same NULL fallback as the other dates. Even a record whose
		   ' CreatedOn was never set returns a non-empty DateTime.
		   Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
	End Get
	Set(value As DateTime)
		   SetColumnValue(Columns.CreatedOn, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property CreatedOnHasValue As Boolean
	Get
		   Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
		If (Not value) Then
				SetColumnValue(Columns.CreatedOn, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
		End If
	End Set
	End Property
 
	''' <summary>
	''' The string columns have no HasValue companion, because a String can carry Nothing directly.
	''' A NULL column is returned as Nothing, not as an empty string.
	''' </summary>
	<XmlAttribute("CreatedBy")> _
	Public Property CreatedBy As String
	Get
		   Return GetColumnValue(Of String)(Columns.CreatedBy)
	End Get
	Set(value As String)
		   SetColumnValue(Columns.CreatedBy, value)
	End Set
	End Property
	 
	<XmlAttribute("ModifiedOn")> _
	Public Property ModifiedOn As DateTime
	Get
		   ' Reads the fallback DateTime when NULL. ModifiedOnHasValue tells the caller whether a
		   ' real value is stored.
		   Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
	End Get
	Set(value As DateTime)
		   SetColumnValue(Columns.ModifiedOn, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property ModifiedOnHasValue As Boolean
	Get
		   Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
		If (Not value) Then
				SetColumnValue(Columns.ModifiedOn, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
		End If
	End Set
	End Property
 
	<XmlAttribute("ModifiedBy")> _
	Public Property ModifiedBy As String
	Get
		   ' Returned exactly as stored, with Nothing for NULL, like CreatedBy.
		   Return GetColumnValue(Of String)(Columns.ModifiedBy)
	End Get
	Set(value As String)
		   SetColumnValue(Columns.ModifiedBy, value)
	End Set
	End Property
	 
	<XmlAttribute("DeletedOn")> _
	Public Property DeletedOn As DateTime
	Get
		   ' Reads the fallback DateTime when NULL. DeletedOnHasValue is the reliable test of
		   ' whether a deletion date was ever written.
		   Return GetColumnValue(Of DateTime?)(Columns.DeletedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
	End Get
	Set(value As DateTime)
		   SetColumnValue(Columns.DeletedOn, value)
	End Set
	End Property
	<XmlIgnore()> _
	Public Property DeletedOnHasValue As Boolean
	Get
		   Return GetColumnValue(Of DateTime?)(Columns.DeletedOn).HasValue
	End Get
	Set(value As Boolean)
		Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
		If (Not value) Then
				SetColumnValue(Columns.DeletedOn, Nothing)
		ElseIf (value) And (Not valueInDb.HasValue) Then
				SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
		End If
	End Set
	End Property
 
	<XmlAttribute("DeletedBy")> _
	Public Property DeletedBy As String
	Get
		   ' Returned as stored, with Nothing when the column is NULL.
		   Return GetColumnValue(Of String)(Columns.DeletedBy)
	End Get
	Set(value As String)
		   SetColumnValue(Columns.DeletedBy, value)
	End Set
	End Property
	 
#End Region

#Region "ForeignKey Properties"

#End Region

#Region "ObjectDataSource support"
    
    ''' <summary>
    ''' Takes every nullable column as a non-nullable parameter, so each one receives a concrete
    ''' value and none of them can be left NULL here. Example: passing 0 for
    ''' varFk_LinhaMatriculaModulo stores 0 rather than NULL. The key is never set, so the database
    ''' assigns it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varHorasPS As Double, ByVal varNotaPS As Double, ByVal varDataNotaPS As DateTime, ByVal varHorasEstagio As Double, ByVal varNotaEstagio As Double, ByVal varDataNotaEstagio As DateTime, ByVal varHorasAno As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
      Dim item As FCTPraticaSimuladaEstagio = New FCTPraticaSimuladaEstagio()
      item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
      item.HorasPS = varHorasPS
      item.NotaPS = varNotaPS
      item.DataNotaPS = varDataNotaPS
      item.HorasEstagio = varHorasEstagio
      item.NotaEstagio = varNotaEstagio
      item.DataNotaEstagio = varDataNotaEstagio
      item.HorasAno = varHorasAno
      item.CreatedOn = varCreatedOn
      item.CreatedBy = varCreatedBy
      item.ModifiedOn = varModifiedOn
      item.ModifiedBy = varModifiedBy
      item.DeletedOn = varDeletedOn
      item.DeletedBy = varDeletedBy
      ' Save is given a user name: the web request's user when an HTTP context exists, and
      ' otherwise the current thread's principal. The same code therefore works both inside and
      ' outside a web request.
      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub
    
    ''' <summary>
    ''' Writes a full row without loading it first. Every column, including CreatedOn and CreatedBy,
    ''' is overwritten with the parameters given, so callers must pass the existing values for
    ''' anything they mean to keep.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_FCTPraticaSimuladaEstagio As Integer, ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varHorasPS As Double, ByVal varNotaPS As Double, ByVal varDataNotaPS As DateTime, ByVal varHorasEstagio As Double, ByVal varNotaEstagio As Double, ByVal varDataNotaEstagio As DateTime, ByVal varHorasAno As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
      Dim item As FCTPraticaSimuladaEstagio = New FCTPraticaSimuladaEstagio()
      ' The key chooses which row the update touches. It is the only parameter that does not
      ' become column data.
      item.Pk_FCTPraticaSimuladaEstagio = varPk_FCTPraticaSimuladaEstagio
      item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
      item.HorasPS = varHorasPS
      item.NotaPS = varNotaPS
      item.DataNotaPS = varDataNotaPS
      item.HorasEstagio = varHorasEstagio
      item.NotaEstagio = varNotaEstagio
      item.DataNotaEstagio = varDataNotaEstagio
      item.HorasAno = varHorasAno
      item.CreatedOn = varCreatedOn
      item.CreatedBy = varCreatedBy
      item.ModifiedOn = varModifiedOn
      item.ModifiedBy = varModifiedBy
      item.DeletedOn = varDeletedOn
      item.DeletedBy = varDeletedBy
      ' The constructor called MarkNew, so without this line Save would treat the object as new
      ' and insert a row instead of updating the one named by the key.
      item.IsNew = False
      ' Chooses the user name for Save the same way as Insert, preferring the web request's user
      ' over the thread principal.
      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub
    
#End Region

#Region "Typed Columns"
    
    ''' <summary>
    ''' The typed accessors pick columns by position, not by name. Moving an Add call in
    ''' GetTableSchema silently changes what they return; for example, swapping HorasPS and NotaPS
    ''' would make HorasPSColumn return the NotaPS column.
    ''' </summary>
    Public Shared ReadOnly Property Pk_FCTPraticaSimuladaEstagioColumn() As TableSchema.TableColumn
      Get
        ' Index 0 is always the identity key, because it is the first column added.
        Return Schema.Columns(0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Fk_LinhaMatriculaModuloColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(1)
      End Get
    End Property
    
    Public Shared ReadOnly Property HorasPSColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(2)
      End Get
    End Property
    
    Public Shared ReadOnly Property NotaPSColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(3)
      End Get
    End Property
    
    Public Shared ReadOnly Property DataNotaPSColumn() As TableSchema.TableColumn
      Get
        ' Index 4 is DataNotaPS, the first DateTime column. It sits between the two PS numbers and
        ' the Estagio group.
        Return Schema.Columns(4)
      End Get
    End Property
    
    Public Shared ReadOnly Property HorasEstagioColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(5)
      End Get
    End Property
    
    Public Shared ReadOnly Property NotaEstagioColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(6)
      End Get
    End Property
    
    Public Shared ReadOnly Property DataNotaEstagioColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(7)
      End Get
    End Property
    
    Public Shared ReadOnly Property HorasAnoColumn() As TableSchema.TableColumn
      Get
        ' Index 8 is HorasAno, the last data column before the audit columns.
        Return Schema.Columns(8)
      End Get
    End Property
    
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
      Get
        ' Indexes 9 through 14 are the audit columns, in the order Created, Modified, Deleted,
        ' each with its date before its user name.
        Return Schema.Columns(9)
      End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(10)
      End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(11)
      End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(12)
      End Get
    End Property
    
    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(13)
      End Get
    End Property
    
    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
      Get
        ' Index 14 is the last column added, so it is the highest valid index in this collection.
        Return Schema.Columns(14)
      End Get
    End Property
    
#End Region
    
#Region " Columns Struct "
    ''' <summary>
    ''' Holds the column-name strings that the properties pass to GetColumnValue and SetColumnValue.
    ''' Each string must match a ColumnName given in GetTableSchema.
    ''' </summary>
    Public Structure Columns
		''' <summary>
		''' A Visual Basic Structure must declare at least one non-shared member, and every other
		''' field here is Shared. This field exists only to meet that rule.
		''' </summary>
		Dim x As Integer
      ''' <summary>
      ''' The text matches the schema's ColumnName, including the upper-case PK prefix, even though
      ''' the field and property names are spelled Pk_.
      ''' </summary>
      Public Shared Pk_FCTPraticaSimuladaEstagio As String = "PK_FCTPraticaSimuladaEstagio"
      ''' <summary>
      ''' Uses the FK_ spelling from the schema, while the field and the instance property use Fk_.
      ''' </summary>
      Public Shared Fk_LinhaMatriculaModulo As String = "FK_LinhaMatriculaModulo"
      Public Shared HorasPS As String = "HorasPS"
      Public Shared NotaPS As String = "NotaPS"
      Public Shared DataNotaPS As String = "DataNotaPS"
      Public Shared HorasEstagio As String = "HorasEstagio"
      Public Shared NotaEstagio As String = "NotaEstagio"
      Public Shared DataNotaEstagio As String = "DataNotaEstagio"
      Public Shared HorasAno As String = "HorasAno"
      ''' <summary>
      ''' The audit column names from here on are identical to their property names.
      ''' </summary>
      Public Shared CreatedOn As String = "CreatedOn"
      Public Shared CreatedBy As String = "CreatedBy"
      Public Shared ModifiedOn As String = "ModifiedOn"
      Public Shared ModifiedBy As String = "ModifiedBy"
      Public Shared DeletedOn As String = "DeletedOn"
      Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region
End Class
End Namespace
