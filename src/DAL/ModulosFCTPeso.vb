' Maps one row of the M_ModulosFCTPeso table in the "dbo" schema to a SubSonic ActiveRecord object
' with fifteen columns: an auto-increment key, three integer references, four double weights, a
' boolean flag and six audit columns. Every constructor first builds or reuses the shared table
' schema, then either applies defaults and marks the object new, or loads an existing row. Typed
' properties read and write column values through the base class and turn database nulls into
' fixed values, while paired HasValue properties show and control whether a column is null. Shared
' Insert and Update helpers copy their arguments onto a fresh instance and save it under the
' current user's name, and shared column accessors look up the schema by position.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Xml.Serialization


Namespace DAL
	''' <summary>
    ''' ActiveRecord class which wraps the M_ModulosFCTPeso table.
    ''' </summary>
    <Serializable()> _
    Public Class ModulosFCTPeso
        Inherits ActiveRecord(Of ModulosFCTPeso)
		
#Region "Default Settings"
		''' <summary>
		''' Creates an unsaved record. SetSQLProps runs first so the shared schema is registered
		''' before defaults are applied, and MarkNew flags the instance so that a later Save inserts
		''' a row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is False, no defaults are applied at all, unlike the
		''' parameterless constructor, so unset columns stay empty. When it is True, ForceDefaults
		''' is used instead of SetDefaults.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			' MarkNew is called whether or not defaults were forced.
			MarkNew()
		End Sub
		
		''' <summary>
		''' Wraps the base SetDefaults so that the parameterless constructor and both loading
		''' constructors share one defaults step.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
        ''' <summary>
        ''' Applies defaults and then loads by the primary key keyID. Unlike the first two
        ''' constructors, this one does not call MarkNew.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Follows the same sequence as the key constructor, but LoadByParam selects by the named
		''' column and value. Passing a name from the Columns structure, such as
		''' Columns.Fk_OfertaCurricular1Ano with 7, keeps the name identical to the one registered
		''' in the schema.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Called at the start of every constructor and by Schema. GetTableSchema only builds when
		''' the base class reports the schema is not initialised, so repeated calls do no
		''' rebuilding.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
#End Region
		
#Region "Schema Accessor"
		''' <summary>
		''' Lazy accessor used by CreateQuery and the positional column accessors. If BaseSchema is
		''' still Nothing it builds the schema first, so these shared members work even before any
		''' instance has been created.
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
		''' Builds the column list in a fixed order and registers it. The positional accessors in
		''' the Columns region rely on the order of the Columns.Add calls, so inserting or
		''' reordering a column here shifts every index there.
		''' </summary>
		Private Shared Sub GetTableSchema() 
			' This guard means the schema is built and registered with the provider only while the
			' base class reports it as uninitialised.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_ModulosFCTPeso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' Starts with an empty collection, which the blocks below fill in index order
				' starting at 0.
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPk_ModuloFCTPeso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 0 is the integer primary key. Because AutoIncrement is True, the database
				' supplies the value on insert, so Insert never sets it, while Update must be
				' given it to identify the row.
				colvarPk_ModuloFCTPeso.ColumnName = "PK_ModuloFCTPeso"
				colvarPk_ModuloFCTPeso.DataType = DbType.Int32
				' MaxLength 0 is used for every non-text column here; only the three AnsiString
				' columns carry a length.
				colvarPk_ModuloFCTPeso.MaxLength = 0
				colvarPk_ModuloFCTPeso.AutoIncrement = true
				colvarPk_ModuloFCTPeso.IsNullable = false
				colvarPk_ModuloFCTPeso.IsPrimaryKey = true
				colvarPk_ModuloFCTPeso.IsForeignKey = false
				colvarPk_ModuloFCTPeso.IsReadOnly = false
				schema.Columns.Add(colvarPk_ModuloFCTPeso)
				
				Dim colvarFk_OfertaCurricular1Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 1 to 3 are nullable Int32 columns. IsForeignKey is False for each, so
				' this schema records no link to another table for them.
				colvarFk_OfertaCurricular1Ano.ColumnName = "FK_OfertaCurricular1Ano"
				colvarFk_OfertaCurricular1Ano.DataType = DbType.Int32
				colvarFk_OfertaCurricular1Ano.MaxLength = 0
				colvarFk_OfertaCurricular1Ano.AutoIncrement = false
				colvarFk_OfertaCurricular1Ano.IsNullable = true
				colvarFk_OfertaCurricular1Ano.IsPrimaryKey = false
				colvarFk_OfertaCurricular1Ano.IsForeignKey = false
				colvarFk_OfertaCurricular1Ano.IsReadOnly = false
				schema.Columns.Add(colvarFk_OfertaCurricular1Ano)
				
				Dim colvarFk_OfertaCurricular2Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFk_OfertaCurricular2Ano.ColumnName = "FK_OfertaCurricular2Ano"
				colvarFk_OfertaCurricular2Ano.DataType = DbType.Int32
				colvarFk_OfertaCurricular2Ano.MaxLength = 0
				colvarFk_OfertaCurricular2Ano.AutoIncrement = false
				colvarFk_OfertaCurricular2Ano.IsNullable = true
				colvarFk_OfertaCurricular2Ano.IsPrimaryKey = false
				colvarFk_OfertaCurricular2Ano.IsForeignKey = false
				colvarFk_OfertaCurricular2Ano.IsReadOnly = false
				schema.Columns.Add(colvarFk_OfertaCurricular2Ano)
				
				Dim colvarFk_OfertaCurricular3Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFk_OfertaCurricular3Ano.ColumnName = "FK_OfertaCurricular3Ano"
				colvarFk_OfertaCurricular3Ano.DataType = DbType.Int32
				colvarFk_OfertaCurricular3Ano.MaxLength = 0
				colvarFk_OfertaCurricular3Ano.AutoIncrement = false
				colvarFk_OfertaCurricular3Ano.IsNullable = true
				colvarFk_OfertaCurricular3Ano.IsPrimaryKey = false
				colvarFk_OfertaCurricular3Ano.IsForeignKey = false
				colvarFk_OfertaCurricular3Ano.IsReadOnly = false
				schema.Columns.Add(colvarFk_OfertaCurricular3Ano)
				
				Dim colvarPesoModulo1Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 4 to 7 are nullable Double columns holding the weights.
				colvarPesoModulo1Ano.ColumnName = "PesoModulo1Ano"
				colvarPesoModulo1Ano.DataType = DbType.Double
				colvarPesoModulo1Ano.MaxLength = 0
				colvarPesoModulo1Ano.AutoIncrement = false
				colvarPesoModulo1Ano.IsNullable = true
				colvarPesoModulo1Ano.IsPrimaryKey = false
				colvarPesoModulo1Ano.IsForeignKey = false
				colvarPesoModulo1Ano.IsReadOnly = false
				schema.Columns.Add(colvarPesoModulo1Ano)
				
				Dim colvarPesoModulo2Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPesoModulo2Ano.ColumnName = "PesoModulo2Ano"
				colvarPesoModulo2Ano.DataType = DbType.Double
				colvarPesoModulo2Ano.MaxLength = 0
				colvarPesoModulo2Ano.AutoIncrement = false
				colvarPesoModulo2Ano.IsNullable = true
				colvarPesoModulo2Ano.IsPrimaryKey = false
				colvarPesoModulo2Ano.IsForeignKey = false
				colvarPesoModulo2Ano.IsReadOnly = false
				schema.Columns.Add(colvarPesoModulo2Ano)
				
				Dim colvarPesoModulo3Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPesoModulo3Ano.ColumnName = "PesoModulo3Ano"
				colvarPesoModulo3Ano.DataType = DbType.Double
				colvarPesoModulo3Ano.MaxLength = 0
				colvarPesoModulo3Ano.AutoIncrement = false
				colvarPesoModulo3Ano.IsNullable = true
				colvarPesoModulo3Ano.IsPrimaryKey = false
				colvarPesoModulo3Ano.IsForeignKey = false
				colvarPesoModulo3Ano.IsReadOnly = false
				schema.Columns.Add(colvarPesoModulo3Ano)
				
				Dim colvarPesoUFCDS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPesoUFCDS.ColumnName = "PesoUFCDS"
				colvarPesoUFCDS.DataType = DbType.Double
				colvarPesoUFCDS.MaxLength = 0
				colvarPesoUFCDS.AutoIncrement = false
				colvarPesoUFCDS.IsNullable = true
				colvarPesoUFCDS.IsPrimaryKey = false
				colvarPesoUFCDS.IsForeignKey = false
				colvarPesoUFCDS.IsReadOnly = false
				schema.Columns.Add(colvarPesoUFCDS)
				
				Dim colvarUsarConfiguracaoPorPeso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 8 is a nullable Boolean, so the stored value can be True, False or null.
				' The property getter reports null as False.
				colvarUsarConfiguracaoPorPeso.ColumnName = "UsarConfiguracaoPorPeso"
				colvarUsarConfiguracaoPorPeso.DataType = DbType.Boolean
				colvarUsarConfiguracaoPorPeso.MaxLength = 0
				colvarUsarConfiguracaoPorPeso.AutoIncrement = false
				colvarUsarConfiguracaoPorPeso.IsNullable = true
				colvarUsarConfiguracaoPorPeso.IsPrimaryKey = false
				colvarUsarConfiguracaoPorPeso.IsForeignKey = false
				colvarUsarConfiguracaoPorPeso.IsReadOnly = false
				schema.Columns.Add(colvarUsarConfiguracaoPorPeso)
				
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 9 to 14 are the audit columns: three nullable DateTime columns, each
				' followed by a nullable AnsiString column.
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' 250 is the length recorded for CreatedBy, ModifiedBy and DeletedBy. The string
				' setters in this class neither trim values nor check them against it.
				colvarCreatedBy.MaxLength = 250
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
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = false
				colvarDeletedOn.IsNullable = true
				colvarDeletedOn.IsPrimaryKey = false
				colvarDeletedOn.IsForeignKey = false
				colvarDeletedOn.IsReadOnly = false
				schema.Columns.Add(colvarDeletedOn)
				
				Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDeletedBy.ColumnName = "DeletedBy"
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = false
				colvarDeletedBy.IsNullable = true
				colvarDeletedBy.IsPrimaryKey = false
				colvarDeletedBy.IsForeignKey = false
				colvarDeletedBy.IsReadOnly = false
				schema.Columns.Add(colvarDeletedBy)
				
				' BaseSchema is assigned before the provider registration below, so from here on
				' the Schema property returns this table without rebuilding.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_ModulosFCTPeso",schema)
			End If
		End Sub
#End Region	
		
#Region "Query Accessor"
		''' <summary>
		''' Returns a new SubSonic Query over this table. Going through Schema ensures the schema is
		''' built first.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region
		
#Region "Columns Struct"
		''' <summary>
		''' Holds the column-name strings used by every property getter and setter, which can also
		''' be passed to LoadByParam. Each value must equal the ColumnName set in GetTableSchema, or
		''' the name will not match the schema.
		''' </summary>
		Public Structure Columns
			
			''' <summary>
			''' A Visual Basic structure must declare at least one instance field, and this is the
			''' only one here. It is not read anywhere in this class.
			''' </summary>
			Dim x As Integer
			''' <summary>
			''' These are Shared fields rather than constants, so a value assigned at run time
			''' changes it for the whole application.
			''' </summary>
			Public Shared Pk_ModuloFCTPeso As String = "PK_ModuloFCTPeso"
			Public Shared Fk_OfertaCurricular1Ano As String = "FK_OfertaCurricular1Ano"
			Public Shared Fk_OfertaCurricular2Ano As String = "FK_OfertaCurricular2Ano"
			Public Shared Fk_OfertaCurricular3Ano As String = "FK_OfertaCurricular3Ano"
			Public Shared PesoModulo1Ano As String = "PesoModulo1Ano"
			Public Shared PesoModulo2Ano As String = "PesoModulo2Ano"
			Public Shared PesoModulo3Ano As String = "PesoModulo3Ano"
			Public Shared PesoUFCDS As String = "PesoUFCDS"
			Public Shared UsarConfiguracaoPorPeso As String = "UsarConfiguracaoPorPeso"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared DeletedOn As String = "DeletedOn"
			Public Shared DeletedBy As String = "DeletedBy"
			
		End Structure
#End Region
		
#Region "Properties"
		 ''' <summary>
		 ''' Serialized as an XML attribute. Unlike the nullable columns, the key has no HasValue
		 ''' companion because its column is not nullable.
		 ''' </summary>
		 <XmlAttribute("Pk_ModuloFCTPeso")> _
		 Public Property Pk_ModuloFCTPeso() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_ModuloFCTPeso)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_ModuloFCTPeso, value)
			End Set
		End Property
		 
        <XmlAttribute("Fk_OfertaCurricular1Ano")> _
		 Public Property Fk_OfertaCurricular1Ano() As Integer
			Get
                ' Reads the column as Nullable(Of Integer) and coalesces null to 0, so a null
                ' column and a stored 0 look the same here. Use Fk_OfertaCurricular1AnoHasValue to
                ' tell them apart. XML serialization also writes 0 for a null column, since it
                ' reads through this getter.
                Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular1Ano), 0)
			End Get
			Set(ByVal value As Integer)
				' This setter always stores a non-null value. The only way to write null to this
				' column through this class is to set the HasValue property to False.
				SetColumnValue(Columns.Fk_OfertaCurricular1Ano, value)
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps this flag out of serialized output, so only the coalesced value from the
		''' getter is written.
		''' </summary>
		<XmlIgnore()> Public Property Fk_OfertaCurricular1AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular1Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                ' The setter follows three rules. False clears the column to null whatever it
                ' held; True fills in 0 only when the column is currently null and leaves an
                ' existing value alone. For example, a column holding 5 stays 5 when set to True,
                ' a null column becomes 0 when set to True, and a column holding 5 becomes null
                ' when set to False.
                Dim temp = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular1Ano)
                If value = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular1Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular1Ano, 0)
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' The second integer column follows the same pattern as the first: null reads as 0, and
        ''' the HasValue companion controls whether the column is null.
        ''' </summary>
        <XmlAttribute("Fk_OfertaCurricular2Ano")> _
		 Public Property Fk_OfertaCurricular2Ano() As Integer
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular2Ano), 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_OfertaCurricular2Ano, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property Fk_OfertaCurricular2AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular2Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular2Ano)
                If value = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular2Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular2Ano, 0)
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' The third integer column uses the same null-as-0 getter and the same HasValue rules.
        ''' </summary>
        <XmlAttribute("Fk_OfertaCurricular3Ano")> _
		 Public Property Fk_OfertaCurricular3Ano() As Integer
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular3Ano), 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_OfertaCurricular3Ano, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property Fk_OfertaCurricular3AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular3Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular3Ano)
                If value = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular3Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular3Ano, 0)
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' Weight columns also read null as 0. Because a weight of 0 and a missing weight look the
        ''' same through this getter, code that needs the difference should check
        ''' PesoModulo1AnoHasValue.
        ''' </summary>
        <XmlAttribute("PesoModulo1Ano")> _
		 Public Property PesoModulo1Ano() As Double
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo1Ano), 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.PesoModulo1Ano, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property PesoModulo1AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo1Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo1Ano)
                If value = False Then
                    SetColumnValue(Columns.PesoModulo1Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.PesoModulo1Ano, 0)
				End If
			End Set
		End Property
     	
        <XmlAttribute("PesoModulo2Ano")> _
		 Public Property PesoModulo2Ano() As Double
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo2Ano), 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.PesoModulo2Ano, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property PesoModulo2AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo2Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo2Ano)
                If value = False Then
                    SetColumnValue(Columns.PesoModulo2Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.PesoModulo2Ano, 0)
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' PesoModulo3Ano follows the same null-as-0 rule and HasValue rules as the other yearly
        ''' weights.
        ''' </summary>
        <XmlAttribute("PesoModulo3Ano")> _
		 Public Property PesoModulo3Ano() As Double
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo3Ano), 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.PesoModulo3Ano, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property PesoModulo3AnoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo3Ano).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoModulo3Ano)
                If value = False Then
                    SetColumnValue(Columns.PesoModulo3Ano, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.PesoModulo3Ano, 0)
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' PesoUFCDS follows the same null-as-0 rule as the three yearly weights.
        ''' </summary>
        <XmlAttribute("PesoUFCDS")> _
		 Public Property PesoUFCDS() As Double
			Get
                Return If(GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoUFCDS), 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.PesoUFCDS, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property PesoUFCDSHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoUFCDS).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Double))(Columns.PesoUFCDS)
                If value = False Then
                    SetColumnValue(Columns.PesoUFCDS, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.PesoUFCDS, 0)
				End If
			End Set
		End Property
     	
        <XmlAttribute("UsarConfiguracaoPorPeso")> _
		 Public Property UsarConfiguracaoPorPeso() As Boolean
			Get
                ' Null reads as False, so a record that was never configured behaves like one
                ' where the flag was set to False. Check UsarConfiguracaoPorPesoHasValue to
                ' distinguish the two.
                Return If(GetColumnValue(Of System.Nullable(Of Boolean))(Columns.UsarConfiguracaoPorPeso), False)
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.UsarConfiguracaoPorPeso, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property UsarConfiguracaoPorPesoHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of Boolean))(Columns.UsarConfiguracaoPorPeso).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.UsarConfiguracaoPorPeso)
                If value = False Then
                    SetColumnValue(Columns.UsarConfiguracaoPorPeso, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    ' When HasValue is set to True on a null flag, the flag is filled with False,
                    ' not True, which matches what the getter already reported for null.
                    SetColumnValue(Columns.UsarConfiguracaoPorPeso, False)
				End If
			End Set
		End Property
     	
        <XmlAttribute("CreatedOn")> _
		 Public Property CreatedOn() As DateTime
			Get
                ' A null date reads as a fixed DateTime built in this getter rather than as
                ' DateTime.MinValue. Code that tests for "no date" must compare against that same
                ' value or use CreatedOnHasValue.
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn), New DateTime(1900, 1, 1))
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property CreatedOnHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    ' This uses the same fixed DateTime as the getter, so setting HasValue to True
                    ' on a null date does not change what CreatedOn returns.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
     	
        ''' <summary>
        ''' String columns have no HasValue companion. The getter returns whatever GetColumnValue(Of
        ''' String) yields, so callers handle a null result themselves.
        ''' </summary>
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
                ' ModifiedOn reads null as the same fixed DateTime as CreatedOn, and its HasValue
                ' companion fills null with that value.
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn), New DateTime(1900, 1, 1))
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property ModifiedOnHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
     	
        <XmlAttribute("ModifiedBy")> _
		 Public Property ModifiedBy() As String
			Get
				' ModifiedBy is a free string. Insert and Update copy whatever the caller passes
				' into it, separately from the user name they hand to Save.
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
        <XmlAttribute("DeletedOn")> _
		 Public Property DeletedOn() As DateTime
			Get
                ' DeletedOn follows the same date rules, so a row with no deletion date still
                ' returns a DateTime here. Use DeletedOnHasValue to test for the null case.
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn), New DateTime(1900, 1, 1))
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> Public Property DeletedOnHasValue() As Boolean
			Get
                Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn).HasValue)
			End Get
			Set(ByVal value As Boolean)
                Dim temp = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DeletedOn)
                If value = False Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                ElseIf value = True And temp.HasValue = False Then
                    SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
     	
        <XmlAttribute("DeletedBy")> _
		 Public Property DeletedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property
		
#End Region
		
		
#Region "Shared Insert"
		'insert a single record to the database
		
		Public Shared Sub Insert(ByVal varFk_OfertaCurricular1Ano As Integer, ByVal varFk_OfertaCurricular2Ano As Integer, ByVal varFk_OfertaCurricular3Ano As Integer, ByVal varPesoModulo1Ano As Double, ByVal varPesoModulo2Ano As Double, ByVal varPesoModulo3Ano As Double, ByVal varPesoUFCDS As Double, ByVal varUsarConfiguracaoPorPeso As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
			' Every argument is a non-nullable value or a string, so each Int32, Double, Boolean
			' and DateTime column is written with a value, never null. To store nulls, construct
			' an instance, set the relevant HasValue properties to False and call Save directly.
			' The key is left for the database to generate.
			Dim item As ModulosFCTPeso = New ModulosFCTPeso()
			
			item.Fk_OfertaCurricular1Ano = varFk_OfertaCurricular1Ano
			
			item.Fk_OfertaCurricular2Ano = varFk_OfertaCurricular2Ano
			
			item.Fk_OfertaCurricular3Ano = varFk_OfertaCurricular3Ano
			
			item.PesoModulo1Ano = varPesoModulo1Ano
			
			item.PesoModulo2Ano = varPesoModulo2Ano
			
			item.PesoModulo3Ano = varPesoModulo3Ano
			
			item.PesoUFCDS = varPesoUFCDS
			
			item.UsarConfiguracaoPorPeso = varUsarConfiguracaoPorPeso
			
			' CreatedOn and the other audit fields come from the arguments, not from the clock or
			' the current user.
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DeletedOn = varDeletedOn
			
			item.DeletedBy = varDeletedBy
			
			' Save receives a user name: the web request's user when an HttpContext is present,
			' otherwise the current thread's principal, as in console or service code.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
#End Region
	
#Region "Shared Update"
		
		''' <summary>
		''' Writes all fourteen data columns of the row identified by varPk_ModuloFCTPeso without
		''' reading the row first, so every column is overwritten, including audit values such as
		''' CreatedOn. Pass the existing values for any column that should keep them.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_ModuloFCTPeso As Integer, ByVal varFk_OfertaCurricular1Ano As Integer, ByVal varFk_OfertaCurricular2Ano As Integer, ByVal varFk_OfertaCurricular3Ano As Integer, ByVal varPesoModulo1Ano As Double, ByVal varPesoModulo2Ano As Double, ByVal varPesoModulo3Ano As Double, ByVal varPesoUFCDS As Double, ByVal varUsarConfiguracaoPorPeso As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
			' The parameterless constructor applies defaults and marks the object new; IsNew is
			' reset further down before saving.
			Dim item As ModulosFCTPeso = New ModulosFCTPeso()
			
			item.Pk_ModuloFCTPeso = varPk_ModuloFCTPeso
			
			item.Fk_OfertaCurricular1Ano = varFk_OfertaCurricular1Ano
			
			item.Fk_OfertaCurricular2Ano = varFk_OfertaCurricular2Ano
			
			item.Fk_OfertaCurricular3Ano = varFk_OfertaCurricular3Ano
			
			item.PesoModulo1Ano = varPesoModulo1Ano
			
			item.PesoModulo2Ano = varPesoModulo2Ano
			
			item.PesoModulo3Ano = varPesoModulo3Ano
			
			item.PesoUFCDS = varPesoUFCDS
			
			item.UsarConfiguracaoPorPeso = varUsarConfiguracaoPorPeso
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DeletedOn = varDeletedOn
			
			item.DeletedBy = varDeletedBy
			
			' Without this line, the Save below would insert a new row instead of updating the row
			' with the given key.
			item.IsNew = False
			
			' Chooses the user name the same way as Insert: the web request's user when present,
			' otherwise the thread principal.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
#End Region

#Region "Columns"
		
		''' <summary>
		''' These accessors look columns up by position, so each index must match the order of the
		''' Columns.Add calls in GetTableSchema. For example, index 0 is PK_ModuloFCTPeso because it
		''' is added first. Going through Schema builds the schema on first use.
		''' </summary>
		Public Shared ReadOnly Property Pk_ModuloFCTPesoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_OfertaCurricular1AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_OfertaCurricular2AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_OfertaCurricular3AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		''' <summary>
		''' Indexes 4 to 7 return the weight columns in the order PesoModulo1Ano, PesoModulo2Ano,
		''' PesoModulo3Ano, PesoUFCDS.
		''' </summary>
		Public Shared ReadOnly Property PesoModulo1AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property PesoModulo2AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property PesoModulo3AnoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property PesoUFCDSColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		''' <summary>
		''' Index 8 is the boolean flag, added after the four weights.
		''' </summary>
		Public Shared ReadOnly Property UsarConfiguracaoPorPesoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		''' <summary>
		''' Indexes 9 to 14 return the audit columns, alternating date and user name in the order
		''' they were added.
		''' </summary>
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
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
		
		''' <summary>
		''' Index 14 is the last of the fifteen columns added, so it is the highest valid index. A
		''' new column appended in GetTableSchema would take index 15.
		''' </summary>
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property
		
#End Region

	End Class
End Namespace
