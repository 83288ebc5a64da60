Option Explicit On
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization
Namespace DAL
	''' <summary>
	''' ActiveRecord class which wraps the M_PlanificacaoCursoHoras table.
	''' </summary>
	<Serializable()> _
	Public Class PlanificacaoCursoHora
		Inherits ActiveRecord(Of PlanificacaoCursoHora)
	#Region " .ctor "
		''' <summary>
		''' Starts a record that Save will insert, with SetDefaults applied first.
		''' </summary>
		Public Sub New()
			' Every constructor starts with this call, so the shared schema is in place before
			' defaults, loads or column assignments run. The first construction builds it. Later
			' ones find it already initialized and pass straight through GetTableSchema.
			Me.SetSQLProps()
			' Defaults are applied before MarkNew, so a record created this way and saved at once
			' is inserted with whatever SetDefaults supplied rather than with empty columns.
			InitSetDefaults()
			' Marks the record as new, so Save inserts it. Insert relies on this path. Update also
			' starts here, then sets IsNew back to False so that its Save targets an existing row
			' instead.
			MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the other constructors, this one never calls SetDefaults. With False the record
		''' starts with no defaults at all; with True its defaults come from ForceDefaults.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
            ' This is the same first step as in the other constructors. The schema has to exist
            ' even when no defaults will be applied.
            Me.SetSQLProps()
            ' The flag is read once, at construction. Only True triggers ForceDefaults; with False
            ' the record goes straight to MarkNew with nothing applied.
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            ' Both branches end here, so this constructor yields a new record whichever flag is
            ' passed.
            MarkNew()
        End Sub
        
         ''' <summary>
         ''' A private one-line wrapper. The parameterless, key and column-value constructors each
         ''' call it right after SetSQLProps, so all three apply defaults at the same point in their
         ''' sequence.
         ''' </summary>
         Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		
		''' <summary>
		''' Loads the row whose primary key equals keyID. SetSQLProps must come first so the schema
		''' exists before the load.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			' The order is schema first, then defaults, then the load. The load comes last so that
			' the values it reads are the ones the record ends up holding.
			Me.SetSQLProps()
			InitSetDefaults()
			' keyID is matched against PK_PlanificacaoCursoHoras, the single primary-key column,
			' an Int32. For example, New PlanificacaoCursoHora(42) asks for the row whose key is
			' 42. Unlike the parameterless constructor, this one does not call MarkNew.
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by the value of the named column. columnName should be one of the strings in
		''' Columns so it matches a defined column.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			' This follows the same three-step order as the key constructor, so defaults precede
			' the load here too.
			Me.SetSQLProps()
			InitSetDefaults()
			' For example, New PlanificacaoCursoHora(PlanificacaoCursoHora.Columns.Fk_Modulo, 5)
			' passes the text FK_Modulo with the value 5. The stored names differ in case from the
			' Columns field names, so it is the string, not the field name, that reaches
			' LoadByParam.
			LoadByParam(columnName,columnValue)
		End Sub
		
#End Region

#Region " Schema and Query Accessor  "
		''' <summary>
		''' Being Protected and Shared, this can run from the constructors and from the static
		''' Schema getter alike, without an instance. It only forwards to GetTableSchema, whose own
		''' check makes the build happen once.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			' Every route into the schema, whether from an instance or a static member, ends up in
			' this one call.
			GetTableSchema()
		End Sub

		''' <summary>
		''' CreateQuery and all 31 typed column properties read through this property, so they all
		''' get the one BaseSchema object built by GetTableSchema.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
                ' The schema is shared and built lazily. Static members such as CreateQuery and
                ' the typed column properties therefore work before any instance has been created.
                If BaseSchema Is Nothing Then SetSQLProps()
                ' Whichever path ran GetTableSchema first, BaseSchema now holds the table built
                ' there, with its 31 columns in Add order.
                Return _
             BaseSchema
			End Get
		End Property
		
		''' <summary>
		''' Column order here matters. The typed column properties at the end of the class read
		''' Schema.Columns by position, not by name.
		''' </summary>
		Private Shared Sub GetTableSchema()
			
            ' The schema is built only while it is not yet initialized. Later constructions and
            ' calls to Schema reuse the same definitions.
            If Not IsSchemaInitialized Then
			
				'Schema declaration
				Dim schema As New TableSchema.Table("M_PlanificacaoCursoHoras", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' The collection starts empty and receives the columns in the order of the Add
				' calls below. That order becomes the index order the typed column properties use.
				schema.Columns = New TableSchema.TableColumnCollection()
				' The table is qualified with the dbo schema name, so it resolves as
				' dbo.M_PlanificacaoCursoHoras.
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkPlanificacaoCursoHoras As New TableSchema.TableColumn(schema)
				' The key is auto-increment, which is why Insert never sets it and Update takes it
				' only to pick the row.
				colvarPkPlanificacaoCursoHoras.ColumnName = "PK_PlanificacaoCursoHoras"
				' Int32 matches the Integer type of the Pk_PlanificacaoCursoHoras property and of
				' the varPk_PlanificacaoCursoHoras argument of Update.
				colvarPkPlanificacaoCursoHoras.DataType = DbType.Int32
				' Every numeric and date column here carries MaxLength 0. Only the three user-name
				' strings declare a length.
				colvarPkPlanificacaoCursoHoras.MaxLength = 0
				colvarPkPlanificacaoCursoHoras.AutoIncrement = True
				' This is the only column declared not nullable. That is why its property reads a
				' plain Integer and has no HasValue companion.
				colvarPkPlanificacaoCursoHoras.IsNullable = False
				' This is the only column flagged as primary key, so the key constructor and
				' LoadByKey match against it.
				colvarPkPlanificacaoCursoHoras.IsPrimaryKey = True
				colvarPkPlanificacaoCursoHoras.IsForeignKey = False
				' The column is left writable so that Update can assign the key of the row it
				' targets before saving.
				colvarPkPlanificacaoCursoHoras.IsReadOnly = False
				
				' This is the first column added, so it sits at index 0 and
				' Pk_PlanificacaoCursoHorasColumn returns it.
				schema.Columns.Add(colvarPkPlanificacaoCursoHoras)
				
				' This and the other FK_ columns are nullable. The matching properties turn NULL
				' into 0, so 0 is never a usable key value for telling set from unset.
				Dim colvarFkPlanificacaoCurso As New TableSchema.TableColumn(schema)
				' The name is stored with the upper-case FK_ prefix, and
				' Columns.Fk_PlanificacaoCurso holds this exact text. A change to one must be made
				' to the other.
				colvarFkPlanificacaoCurso.ColumnName = "FK_PlanificacaoCurso"
				colvarFkPlanificacaoCurso.DataType = DbType.Int32
				colvarFkPlanificacaoCurso.MaxLength = 0
				colvarFkPlanificacaoCurso.AutoIncrement = False
				colvarFkPlanificacaoCurso.IsNullable = True
				colvarFkPlanificacaoCurso.IsPrimaryKey = False
				' Despite the FK_ prefix, IsForeignKey is False here and on every other column.
				' This schema therefore declares no link to another table.
				colvarFkPlanificacaoCurso.IsForeignKey = False
				colvarFkPlanificacaoCurso.IsReadOnly = False
				
				' This column is at index 1, which Fk_PlanificacaoCursoColumn reads.
				schema.Columns.Add(colvarFkPlanificacaoCurso)
				
				Dim colvarFkMatrizCurricular As New TableSchema.TableColumn(schema)
				' This column is Int32 and nullable, like each of the six FK_ columns at indexes 1
				' to 6.
				colvarFkMatrizCurricular.ColumnName = "FK_MatrizCurricular"
				colvarFkMatrizCurricular.DataType = DbType.Int32
				colvarFkMatrizCurricular.MaxLength = 0
				colvarFkMatrizCurricular.AutoIncrement = False
				colvarFkMatrizCurricular.IsNullable = True
				colvarFkMatrizCurricular.IsPrimaryKey = False
				colvarFkMatrizCurricular.IsForeignKey = False
				colvarFkMatrizCurricular.IsReadOnly = False
				
				' This column is at index 2.
				schema.Columns.Add(colvarFkMatrizCurricular)
				
				Dim colvarFkDistribuicaoModulo1 As New TableSchema.TableColumn(schema)
				colvarFkDistribuicaoModulo1.ColumnName = "FK_DistribuicaoModulo1"
				colvarFkDistribuicaoModulo1.DataType = DbType.Int32
				colvarFkDistribuicaoModulo1.MaxLength = 0
				colvarFkDistribuicaoModulo1.AutoIncrement = False
				colvarFkDistribuicaoModulo1.IsNullable = True
				colvarFkDistribuicaoModulo1.IsPrimaryKey = False
				colvarFkDistribuicaoModulo1.IsForeignKey = False
				colvarFkDistribuicaoModulo1.IsReadOnly = False
				
				' This column is at index 3, the first of three FK_DistribuicaoModulo columns
				' placed side by side.
				schema.Columns.Add(colvarFkDistribuicaoModulo1)
				
				Dim colvarFkDistribuicaoModulo2 As New TableSchema.TableColumn(schema)
				colvarFkDistribuicaoModulo2.ColumnName = "FK_DistribuicaoModulo2"
				colvarFkDistribuicaoModulo2.DataType = DbType.Int32
				colvarFkDistribuicaoModulo2.MaxLength = 0
				colvarFkDistribuicaoModulo2.AutoIncrement = False
				colvarFkDistribuicaoModulo2.IsNullable = True
				colvarFkDistribuicaoModulo2.IsPrimaryKey = False
				colvarFkDistribuicaoModulo2.IsForeignKey = False
				colvarFkDistribuicaoModulo2.IsReadOnly = False
				
				' This column is at index 4, between its two sibling FK_DistribuicaoModulo
				' columns.
				schema.Columns.Add(colvarFkDistribuicaoModulo2)
				
				Dim colvarFkDistribuicaoModulo3 As New TableSchema.TableColumn(schema)
				colvarFkDistribuicaoModulo3.ColumnName = "FK_DistribuicaoModulo3"
				colvarFkDistribuicaoModulo3.DataType = DbType.Int32
				colvarFkDistribuicaoModulo3.MaxLength = 0
				colvarFkDistribuicaoModulo3.AutoIncrement = False
				colvarFkDistribuicaoModulo3.IsNullable = True
				colvarFkDistribuicaoModulo3.IsPrimaryKey = False
				colvarFkDistribuicaoModulo3.IsForeignKey = False
				colvarFkDistribuicaoModulo3.IsReadOnly = False
				
				' This column is at index 5, the last of the three FK_DistribuicaoModulo columns.
				schema.Columns.Add(colvarFkDistribuicaoModulo3)
				
				Dim colvarFkModulo As New TableSchema.TableColumn(schema)
				colvarFkModulo.ColumnName = "FK_Modulo"
				colvarFkModulo.DataType = DbType.Int32
				colvarFkModulo.MaxLength = 0
				colvarFkModulo.AutoIncrement = False
				colvarFkModulo.IsNullable = True
				colvarFkModulo.IsPrimaryKey = False
				colvarFkModulo.IsForeignKey = False
				colvarFkModulo.IsReadOnly = False
				
				' This column is at index 6, the last integer column. Every column from here to
				' index 24 is a Double.
				schema.Columns.Add(colvarFkModulo)
				
				Dim colvarHoras1Ano1P As New TableSchema.TableColumn(schema)
				colvarHoras1Ano1P.ColumnName = "Horas1Ano1P"
				' Hours and time slots are stored as Double, so fractional amounts such as 1.5 can
				' be kept.
				colvarHoras1Ano1P.DataType = DbType.Double
				colvarHoras1Ano1P.MaxLength = 0
				colvarHoras1Ano1P.AutoIncrement = False
				colvarHoras1Ano1P.IsNullable = True
				colvarHoras1Ano1P.IsPrimaryKey = False
				colvarHoras1Ano1P.IsForeignKey = False
				colvarHoras1Ano1P.IsReadOnly = False
				
				' This column is at index 7. The 18 Double columns run in blocks of three: Horas1
				' at 7 to 9, Tempos1 at 10 to 12, Horas2 at 13 to 15, Tempos2 at 16 to 18, Horas3
				' at 19 to 21 and Tempos3 at 22 to 24. Each block runs 1P, 2P, 3P.
				schema.Columns.Add(colvarHoras1Ano1P)
				
				Dim colvarHoras1Ano2P As New TableSchema.TableColumn(schema)
				colvarHoras1Ano2P.ColumnName = "Horas1Ano2P"
				colvarHoras1Ano2P.DataType = DbType.Double
				colvarHoras1Ano2P.MaxLength = 0
				colvarHoras1Ano2P.AutoIncrement = False
				colvarHoras1Ano2P.IsNullable = True
				colvarHoras1Ano2P.IsPrimaryKey = False
				colvarHoras1Ano2P.IsForeignKey = False
				colvarHoras1Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarHoras1Ano2P)
				
				Dim colvarHoras1Ano3P As New TableSchema.TableColumn(schema)
				colvarHoras1Ano3P.ColumnName = "Horas1Ano3P"
				colvarHoras1Ano3P.DataType = DbType.Double
				colvarHoras1Ano3P.MaxLength = 0
				colvarHoras1Ano3P.AutoIncrement = False
				colvarHoras1Ano3P.IsNullable = True
				colvarHoras1Ano3P.IsPrimaryKey = False
				colvarHoras1Ano3P.IsForeignKey = False
				colvarHoras1Ano3P.IsReadOnly = False
				
				' This column is at index 9, closing the Horas1 block.
				schema.Columns.Add(colvarHoras1Ano3P)
				
				Dim colvarTempos1Ano1P As New TableSchema.TableColumn(schema)
				colvarTempos1Ano1P.ColumnName = "Tempos1Ano1P"
				' The Tempos columns share the Double type and nullability of the Horas columns,
				' so both kinds read and write the same way.
				colvarTempos1Ano1P.DataType = DbType.Double
				colvarTempos1Ano1P.MaxLength = 0
				colvarTempos1Ano1P.AutoIncrement = False
				colvarTempos1Ano1P.IsNullable = True
				colvarTempos1Ano1P.IsPrimaryKey = False
				colvarTempos1Ano1P.IsForeignKey = False
				colvarTempos1Ano1P.IsReadOnly = False
				
				' This column is at index 10, opening the Tempos1 block.
				schema.Columns.Add(colvarTempos1Ano1P)
				
				Dim colvarTempos1Ano2P As New TableSchema.TableColumn(schema)
				colvarTempos1Ano2P.ColumnName = "Tempos1Ano2P"
				colvarTempos1Ano2P.DataType = DbType.Double
				colvarTempos1Ano2P.MaxLength = 0
				colvarTempos1Ano2P.AutoIncrement = False
				colvarTempos1Ano2P.IsNullable = True
				colvarTempos1Ano2P.IsPrimaryKey = False
				colvarTempos1Ano2P.IsForeignKey = False
				colvarTempos1Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarTempos1Ano2P)
				
				Dim colvarTempos1Ano3P As New TableSchema.TableColumn(schema)
				colvarTempos1Ano3P.ColumnName = "Tempos1Ano3P"
				colvarTempos1Ano3P.DataType = DbType.Double
				colvarTempos1Ano3P.MaxLength = 0
				colvarTempos1Ano3P.AutoIncrement = False
				colvarTempos1Ano3P.IsNullable = True
				colvarTempos1Ano3P.IsPrimaryKey = False
				colvarTempos1Ano3P.IsForeignKey = False
				colvarTempos1Ano3P.IsReadOnly = False
				
				schema.Columns.Add(colvarTempos1Ano3P)
				
				Dim colvarHoras2Ano1P As New TableSchema.TableColumn(schema)
				colvarHoras2Ano1P.ColumnName = "Horas2Ano1P"
				colvarHoras2Ano1P.DataType = DbType.Double
				colvarHoras2Ano1P.MaxLength = 0
				colvarHoras2Ano1P.AutoIncrement = False
				colvarHoras2Ano1P.IsNullable = True
				colvarHoras2Ano1P.IsPrimaryKey = False
				colvarHoras2Ano1P.IsForeignKey = False
				colvarHoras2Ano1P.IsReadOnly = False
				
				' This column is at index 13, opening the Horas2 block.
				schema.Columns.Add(colvarHoras2Ano1P)
				
				Dim colvarHoras2Ano2P As New TableSchema.TableColumn(schema)
				colvarHoras2Ano2P.ColumnName = "Horas2Ano2P"
				colvarHoras2Ano2P.DataType = DbType.Double
				colvarHoras2Ano2P.MaxLength = 0
				colvarHoras2Ano2P.AutoIncrement = False
				colvarHoras2Ano2P.IsNullable = True
				colvarHoras2Ano2P.IsPrimaryKey = False
				colvarHoras2Ano2P.IsForeignKey = False
				colvarHoras2Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarHoras2Ano2P)
				
				Dim colvarHoras2Ano3P As New TableSchema.TableColumn(schema)
				colvarHoras2Ano3P.ColumnName = "Horas2Ano3P"
				colvarHoras2Ano3P.DataType = DbType.Double
				colvarHoras2Ano3P.MaxLength = 0
				colvarHoras2Ano3P.AutoIncrement = False
				colvarHoras2Ano3P.IsNullable = True
				colvarHoras2Ano3P.IsPrimaryKey = False
				colvarHoras2Ano3P.IsForeignKey = False
				colvarHoras2Ano3P.IsReadOnly = False
				
				schema.Columns.Add(colvarHoras2Ano3P)
				
				Dim colvarTempos2Ano1P As New TableSchema.TableColumn(schema)
				colvarTempos2Ano1P.ColumnName = "Tempos2Ano1P"
				colvarTempos2Ano1P.DataType = DbType.Double
				colvarTempos2Ano1P.MaxLength = 0
				colvarTempos2Ano1P.AutoIncrement = False
				colvarTempos2Ano1P.IsNullable = True
				colvarTempos2Ano1P.IsPrimaryKey = False
				colvarTempos2Ano1P.IsForeignKey = False
				colvarTempos2Ano1P.IsReadOnly = False
				
				' This column is at index 16, opening the Tempos2 block.
				schema.Columns.Add(colvarTempos2Ano1P)
				
				Dim colvarTempos2Ano2P As New TableSchema.TableColumn(schema)
				colvarTempos2Ano2P.ColumnName = "Tempos2Ano2P"
				colvarTempos2Ano2P.DataType = DbType.Double
				colvarTempos2Ano2P.MaxLength = 0
				colvarTempos2Ano2P.AutoIncrement = False
				colvarTempos2Ano2P.IsNullable = True
				colvarTempos2Ano2P.IsPrimaryKey = False
				colvarTempos2Ano2P.IsForeignKey = False
				colvarTempos2Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarTempos2Ano2P)
				
				Dim colvarTempos2Ano3P As New TableSchema.TableColumn(schema)
				colvarTempos2Ano3P.ColumnName = "Tempos2Ano3P"
				colvarTempos2Ano3P.DataType = DbType.Double
				colvarTempos2Ano3P.MaxLength = 0
				colvarTempos2Ano3P.AutoIncrement = False
				colvarTempos2Ano3P.IsNullable = True
				colvarTempos2Ano3P.IsPrimaryKey = False
				colvarTempos2Ano3P.IsForeignKey = False
				colvarTempos2Ano3P.IsReadOnly = False
				
				schema.Columns.Add(colvarTempos2Ano3P)
				
				Dim colvarHoras3Ano1P As New TableSchema.TableColumn(schema)
				colvarHoras3Ano1P.ColumnName = "Horas3Ano1P"
				colvarHoras3Ano1P.DataType = DbType.Double
				colvarHoras3Ano1P.MaxLength = 0
				colvarHoras3Ano1P.AutoIncrement = False
				colvarHoras3Ano1P.IsNullable = True
				colvarHoras3Ano1P.IsPrimaryKey = False
				colvarHoras3Ano1P.IsForeignKey = False
				colvarHoras3Ano1P.IsReadOnly = False
				
				' This column is at index 19, opening the Horas3 block.
				schema.Columns.Add(colvarHoras3Ano1P)
				
				Dim colvarHoras3Ano2P As New TableSchema.TableColumn(schema)
				colvarHoras3Ano2P.ColumnName = "Horas3Ano2P"
				colvarHoras3Ano2P.DataType = DbType.Double
				colvarHoras3Ano2P.MaxLength = 0
				colvarHoras3Ano2P.AutoIncrement = False
				colvarHoras3Ano2P.IsNullable = True
				colvarHoras3Ano2P.IsPrimaryKey = False
				colvarHoras3Ano2P.IsForeignKey = False
				colvarHoras3Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarHoras3Ano2P)
				
				Dim colvarHoras3Ano3P As New TableSchema.TableColumn(schema)
				colvarHoras3Ano3P.ColumnName = "Horas3Ano3P"
				colvarHoras3Ano3P.DataType = DbType.Double
				colvarHoras3Ano3P.MaxLength = 0
				colvarHoras3Ano3P.AutoIncrement = False
				colvarHoras3Ano3P.IsNullable = True
				colvarHoras3Ano3P.IsPrimaryKey = False
				colvarHoras3Ano3P.IsForeignKey = False
				colvarHoras3Ano3P.IsReadOnly = False
				
				schema.Columns.Add(colvarHoras3Ano3P)
				
				Dim colvarTempos3Ano1P As New TableSchema.TableColumn(schema)
				colvarTempos3Ano1P.ColumnName = "Tempos3Ano1P"
				colvarTempos3Ano1P.DataType = DbType.Double
				colvarTempos3Ano1P.MaxLength = 0
				colvarTempos3Ano1P.AutoIncrement = False
				colvarTempos3Ano1P.IsNullable = True
				colvarTempos3Ano1P.IsPrimaryKey = False
				colvarTempos3Ano1P.IsForeignKey = False
				colvarTempos3Ano1P.IsReadOnly = False
				
				' This column is at index 22, opening the Tempos3 block.
				schema.Columns.Add(colvarTempos3Ano1P)
				
				Dim colvarTempos3Ano2P As New TableSchema.TableColumn(schema)
				colvarTempos3Ano2P.ColumnName = "Tempos3Ano2P"
				colvarTempos3Ano2P.DataType = DbType.Double
				colvarTempos3Ano2P.MaxLength = 0
				colvarTempos3Ano2P.AutoIncrement = False
				colvarTempos3Ano2P.IsNullable = True
				colvarTempos3Ano2P.IsPrimaryKey = False
				colvarTempos3Ano2P.IsForeignKey = False
				colvarTempos3Ano2P.IsReadOnly = False
				
				schema.Columns.Add(colvarTempos3Ano2P)
				
				Dim colvarTempos3Ano3P As New TableSchema.TableColumn(schema)
				colvarTempos3Ano3P.ColumnName = "Tempos3Ano3P"
				colvarTempos3Ano3P.DataType = DbType.Double
				colvarTempos3Ano3P.MaxLength = 0
				colvarTempos3Ano3P.AutoIncrement = False
				colvarTempos3Ano3P.IsNullable = True
				colvarTempos3Ano3P.IsPrimaryKey = False
				colvarTempos3Ano3P.IsForeignKey = False
				colvarTempos3Ano3P.IsReadOnly = False
				
				' This column is at index 24, the last Double column.
				schema.Columns.Add(colvarTempos3Ano3P)
				
				Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				' This is a nullable DateTime, like the other two date columns. The matching
				' properties turn NULL into 1 January 1900.
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				
				' This column is at index 25, the start of six audit columns. They alternate a
				' date and a user name in the order Created, Modified, Deleted.
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' The user-name columns are declared as ANSI strings of at most 250 characters.
				' Names saved here, including the one passed to Save, should fit within that
				' length.
				colvarCreatedBy.MaxLength = 250
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				
				' This column is at index 26.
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
				
				' This column is at index 27.
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				' This column has the same ANSI type and 250-character limit as CreatedBy.
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				
				' This column is at index 28.
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = False
				colvarDeletedOn.IsNullable = True
				colvarDeletedOn.IsPrimaryKey = False
				colvarDeletedOn.IsForeignKey = False
				colvarDeletedOn.IsReadOnly = False
				
				' This column is at index 29.
				schema.Columns.Add(colvarDeletedOn)
				
				Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
				colvarDeletedBy.ColumnName = "DeletedBy"
				' This is the third user-name column, paired with the date column added just
				' before it.
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = False
				colvarDeletedBy.IsNullable = True
				colvarDeletedBy.IsPrimaryKey = False
				colvarDeletedBy.IsForeignKey = False
				colvarDeletedBy.IsReadOnly = False
				
				' This column is at index 30. It is the last Add, giving 31 columns in all.
				schema.Columns.Add(colvarDeletedBy)
				
				' Registering the schema under the table name with the same provider that built it
				' lets queries naming M_PlanificacaoCursoHoras use these column definitions.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_PlanificacaoCursoHoras",schema)
			End If
		End Sub
		
		''' <summary>
		''' Goes through Schema rather than BaseSchema, so a query can be built even when no
		''' instance has been created yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			' Each call builds a new Query on the shared schema, so conditions added to one query
			' do not carry over to the next.
			Return New Query(Schema)
		End Function
#End Region


#Region "Props"
	  
		''' <summary>
		''' The XML attribute uses the property spelling Pk_, while the database column is PK_.
		''' Serialized names and column names differ in case for every prefixed column.
		''' </summary>
		<XmlAttribute("Pk_PlanificacaoCursoHoras")> _
		Public Property Pk_PlanificacaoCursoHoras() As Integer
			Get
				' The value is read as a plain Integer rather than a Nullable because the column
				' is declared NOT NULL.
				Return GetColumnValue(Of Integer)(Columns.Pk_PlanificacaoCursoHoras)
			End Get
			Set(ByVal value As Integer)
				' Update assigns this on a freshly built record before switching IsNew off. That
				' is how the target key reaches Save.
				SetColumnValue(Columns.Pk_PlanificacaoCursoHoras, value)
			End Set
		End Property
		
		''' <summary>
		''' Each FK_ value is serialized as an XML attribute under its property name. The matching
		''' HasValue flag is left out.
		''' </summary>
		<XmlAttribute("Fk_PlanificacaoCurso")> _
		Public Property Fk_PlanificacaoCurso() As Integer
			Get
				' A NULL column reads as 0, so 0 cannot tell a missing value from a stored 0.
				' Check Fk_PlanificacaoCursoHasValue when the difference matters. Every numeric
				' property below behaves the same way.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_PlanificacaoCurso)
				' The test is on the Nullable itself, so a NULL column does not raise an
				' exception. The Else branch unwraps the stored number.
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' The setter takes a plain Integer, so it always stores a value. Only the HasValue
				' setter can put NULL back.
				SetColumnValue(Columns.Fk_PlanificacaoCurso, value)
			End Set
		End Property
		''' <summary>
		''' XmlIgnore keeps this flag out of XML output, so serialization carries only the
		''' Fk_PlanificacaoCurso attribute. A NULL column is written as 0 and, when read back
		''' through the setter, becomes a stored 0 rather than NULL.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Fk_PlanificacaoCursoHasValue]() As Boolean
			Get
				' Is binds tighter than Not, so this reads as Not (value Is Nothing). For a
				' Nullable, Is Nothing is true exactly when it holds no value, so the result is
				' True whenever the column holds a number, 0 included.
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_PlanificacaoCurso) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				' False clears the column to NULL. True writes 0 only when the column is NULL, so
				' an existing value is kept. After setting True the property still reads 0; only
				' the stored value changes from NULL to 0.
				If (Not value) Then
					' Passing Nothing through SetColumnValue is how each HasValue setter in this
					' class writes NULL.
					SetColumnValue(Columns.Fk_PlanificacaoCurso, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_PlanificacaoCurso).HasValue Then
					SetColumnValue(Columns.Fk_PlanificacaoCurso, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Fk_MatrizCurricular")> _
		Public Property Fk_MatrizCurricular() As Integer
			Get
				' This uses the same NULL-to-0 mapping as Fk_PlanificacaoCurso, applied to
				' FK_MatrizCurricular.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' Assigning 0 here is not the same as clearing the column: afterwards
				' Fk_MatrizCurricularHasValue reads True.
				SetColumnValue(Columns.Fk_MatrizCurricular, value)
			End Set
		End Property
		''' <summary>
		''' XmlIgnore on every HasValue flag keeps the serialized form to one attribute per column.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Fk_MatrizCurricularHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				' Worked example: with the column NULL, Fk_MatrizCurricular reads 0 and this flag
				' reads False. Setting the flag True stores 0, so the property still reads 0 but
				' the flag reads True. If the column held 7, setting True leaves 7 in place.
				' Setting False stores NULL, and the property drops back to 0.
				If (Not value) Then
					SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular).HasValue Then
					SetColumnValue(Columns.Fk_MatrizCurricular, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Fk_DistribuicaoModulo1")> _
		Public Property Fk_DistribuicaoModulo1() As Integer
			Get
				' This is the same pattern for the first of the three FK_DistribuicaoModulo
				' columns. Each of them is read and flagged independently of the others.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo1)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_DistribuicaoModulo1, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Fk_DistribuicaoModulo1HasValue]() As Boolean
			Get
				' This reads the same column as Fk_DistribuicaoModulo1 but keeps the Nullable, so
				' it can tell NULL from a stored 0.
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo1) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					' Clearing one FK_DistribuicaoModulo column leaves the other two untouched.
					SetColumnValue(Columns.Fk_DistribuicaoModulo1, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo1).HasValue Then
					SetColumnValue(Columns.Fk_DistribuicaoModulo1, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Fk_DistribuicaoModulo2")> _
		Public Property Fk_DistribuicaoModulo2() As Integer
			Get
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo2)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_DistribuicaoModulo2, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Fk_DistribuicaoModulo2HasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo2) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					' This writes NULL to FK_DistribuicaoModulo2 only. Its getter then returns 0.
					SetColumnValue(Columns.Fk_DistribuicaoModulo2, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo2).HasValue Then
					SetColumnValue(Columns.Fk_DistribuicaoModulo2, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Fk_DistribuicaoModulo3")> _
		Public Property Fk_DistribuicaoModulo3() As Integer
			Get
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo3)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' As in every setter here, SetColumnValue receives the name held in Columns, in
				' this case FK_DistribuicaoModulo3.
				SetColumnValue(Columns.Fk_DistribuicaoModulo3, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Fk_DistribuicaoModulo3HasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo3) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Fk_DistribuicaoModulo3, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoModulo3).HasValue Then
					SetColumnValue(Columns.Fk_DistribuicaoModulo3, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Fk_Modulo")> _
		Public Property Fk_Modulo() As Integer
			Get
				' Fk_Modulo follows the same reading: a NULL column gives 0, and a stored number
				' is returned unchanged.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' Any Integer is stored as given. This setter checks no range, so 0 and negative
				' numbers are written like any other value.
				SetColumnValue(Columns.Fk_Modulo, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Fk_ModuloHasValue]() As Boolean
			Get
				' This returns True for any stored number, so a stored 0 and a stored 15 both
				' report True.
				Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Fk_Modulo, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo).HasValue Then
					SetColumnValue(Columns.Fk_Modulo, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas1Ano1P")> _
		Public Property Horas1Ano1P() As Double
			Get
				' The Double columns are read through Nullable(Of Double), so a NULL comes back as
				' 0.0, just as the integer columns return 0.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				' Any Double is stored as given. For example, 1.5 stays 1.5, and no rounding is
				' applied.
				SetColumnValue(Columns.Horas1Ano1P, value)
			End Set
		End Property
		''' <summary>
		''' Same rules as the other HasValue flags. Turning this on for a NULL column stores 0
		''' hours, which reads exactly like the NULL did.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Horas1Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas1Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano1P).HasValue Then
					SetColumnValue(Columns.Horas1Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas1Ano2P")> _
		Public Property Horas1Ano2P() As Double
			Get
				' This follows the same Double pattern for the 2P column of the Horas1 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas1Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas1Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas1Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano2P).HasValue Then
					SetColumnValue(Columns.Horas1Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas1Ano3P")> _
		Public Property Horas1Ano3P() As Double
			Get
				' This follows the same Double pattern for the 3P column of the Horas1 block, the
				' last of the three.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas1Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas1Ano3PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas1Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas1Ano3P).HasValue Then
					SetColumnValue(Columns.Horas1Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos1Ano1P")> _
		Public Property Tempos1Ano1P() As Double
			Get
				' The Tempos columns use the same Nullable(Of Double) read as the Horas columns.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos1Ano1P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos1Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos1Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano1P).HasValue Then
					SetColumnValue(Columns.Tempos1Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos1Ano2P")> _
		Public Property Tempos1Ano2P() As Double
			Get
				' Fractional values come back unchanged, so a stored 0.5 reads 0.5.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos1Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos1Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos1Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano2P).HasValue Then
					SetColumnValue(Columns.Tempos1Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos1Ano3P")> _
		Public Property Tempos1Ano3P() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos1Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos1Ano3PHasValue]() As Boolean
			Get
				' This flag checks only Tempos1Ano3P. No property here relates one column's value
				' to another.
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos1Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos1Ano3P).HasValue Then
					SetColumnValue(Columns.Tempos1Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas2Ano1P")> _
		Public Property Horas2Ano1P() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				' Storing a value here leaves every other Horas and Tempos column as it was.
				SetColumnValue(Columns.Horas2Ano1P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas2Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas2Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano1P).HasValue Then
					SetColumnValue(Columns.Horas2Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas2Ano2P")> _
		Public Property Horas2Ano2P() As Double
			Get
				' This follows the same Double pattern for the 2P column of the Horas2 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas2Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas2Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas2Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano2P).HasValue Then
					SetColumnValue(Columns.Horas2Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas2Ano3P")> _
		Public Property Horas2Ano3P() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas2Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas2Ano3PHasValue]() As Boolean
			Get
				' This reports NULL separately from 0.0, which the Horas2Ano3P getter cannot do on
				' its own.
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas2Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas2Ano3P).HasValue Then
					SetColumnValue(Columns.Horas2Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos2Ano1P")> _
		Public Property Tempos2Ano1P() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos2Ano1P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos2Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos2Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano1P).HasValue Then
					SetColumnValue(Columns.Tempos2Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos2Ano2P")> _
		Public Property Tempos2Ano2P() As Double
			Get
				' This follows the same Double pattern for the 2P column of the Tempos2 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos2Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos2Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos2Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano2P).HasValue Then
					SetColumnValue(Columns.Tempos2Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos2Ano3P")> _
		Public Property Tempos2Ano3P() As Double
			Get
				' A NULL Tempos2Ano3P reads as 0, exactly like a stored 0.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos2Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos2Ano3PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos2Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos2Ano3P).HasValue Then
					SetColumnValue(Columns.Tempos2Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas3Ano1P")> _
		Public Property Horas3Ano1P() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				' Setting Horas3Ano1P to 0 stores a real 0, which Horas3Ano1PHasValue then reports
				' as True.
				SetColumnValue(Columns.Horas3Ano1P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas3Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas3Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano1P).HasValue Then
					SetColumnValue(Columns.Horas3Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas3Ano2P")> _
		Public Property Horas3Ano2P() As Double
			Get
				' This follows the same Double pattern for the 2P column of the Horas3 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas3Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas3Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas3Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano2P).HasValue Then
					SetColumnValue(Columns.Horas3Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Horas3Ano3P")> _
		Public Property Horas3Ano3P() As Double
			Get
				' A NULL Horas3Ano3P reads as 0. Pair this getter with Horas3Ano3PHasValue when
				' the difference matters.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Horas3Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Horas3Ano3PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Horas3Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Horas3Ano3P).HasValue Then
					SetColumnValue(Columns.Horas3Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos3Ano1P")> _
		Public Property Tempos3Ano1P() As Double
			Get
				' This follows the same Double pattern for the 1P column of the Tempos3 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano1P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos3Ano1P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos3Ano1PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano1P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos3Ano1P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano1P).HasValue Then
					SetColumnValue(Columns.Tempos3Ano1P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos3Ano2P")> _
		Public Property Tempos3Ano2P() As Double
			Get
				' This follows the same Double pattern for the 2P column of the Tempos3 block.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano2P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos3Ano2P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos3Ano2PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano2P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos3Ano2P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano2P).HasValue Then
					SetColumnValue(Columns.Tempos3Ano2P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("Tempos3Ano3P")> _
		Public Property Tempos3Ano3P() As Double
			Get
				' The last of the 18 Double properties reads exactly like the first, with 0 for
				' NULL.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano3P)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Tempos3Ano3P, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [Tempos3Ano3PHasValue]() As Boolean
			Get
				Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano3P) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.Tempos3Ano3P, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Double))(Columns.Tempos3Ano3P).HasValue Then
					SetColumnValue(Columns.Tempos3Ano3P, 0)
				End If
			End Set
			
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property [CreatedOn]() As DateTime
			Get
				' result is filled by one of the two branches below before it is returned.
				Dim result As DateTime
				Dim storedValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not storedValue.HasValue Then
					' NULL reads as 1 January 1900 rather than failing, so that date doubles as
					' "not set". CreatedOnHasValue separates a real 1900-01-01 from a missing one.
					result = New DateTime(1900, 1, 1)
				Else
					result = storedValue.Value
				End If
				' This returns either the stored date or the 1900 placeholder. The getter does not
				' convert the date in any way.
				Return result
			End Get
			Set(ByVal value As DateTime)
				' DateTime is a value type, so this setter always stores a date. Assigning 1
				' January 1900 stores that date, and CreatedOnHasValue then reads True even though
				' the getter returns the same date as for NULL.
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [CreatedOnHasValue]() As Boolean
			Get
				' This uses the same Not (value Is Nothing) reading as the numeric flags.
				Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
					' Uses the same 1 January 1900 that the getter returns for NULL, so turning
					' the flag on does not change what CreatedOn reads.
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
			End Set
			
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property [CreatedBy]() As String
			Get
				' String is a reference type, so this property has no HasValue companion.
				' Assigning Nothing through the setter is how the column is left empty, the same
				' way the HasValue setters clear other columns.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				' The value goes to SetColumnValue unchanged. Text longer than the 250 characters
				' declared for this column exceeds its schema length.
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property [ModifiedOn]() As DateTime
			Get
				Dim result As DateTime
				' This is read through Nullable(Of DateTime), like CreatedOn, so a NULL never
				' reaches the caller.
				Dim storedValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not storedValue.HasValue Then
					' As with CreatedOn, NULL reads as 1 January 1900. Test ModifiedOnHasValue
					' rather than comparing dates.
					result = New DateTime(1900, 1, 1)
				Else
					result = storedValue.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [ModifiedOnHasValue]() As Boolean
			Get
				' This returns True once ModifiedOn holds any date, including the 1900
				' placeholder.
				Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
			End Set
			
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property [ModifiedBy]() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				' The value is written as given, subject to the same 250-character limit as
				' CreatedBy.
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
		<XmlAttribute("DeletedOn")> _
		Public Property [DeletedOn]() As DateTime
			Get
				Dim result As DateTime
				Dim storedValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
				If Not storedValue.HasValue Then
					' A NULL DeletedOn also reads as 1 January 1900. Code that checks whether a
					' row was deleted should use DeletedOnHasValue, not the date.
					result = New DateTime(1900, 1, 1)
				Else
					result = storedValue.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				' Setting this records a date. Nothing in this class filters rows or acts on the
				' value.
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property [DeletedOnHasValue]() As Boolean
			Get
				' This returns True once any date, including 1 January 1900, is stored in
				' DeletedOn.
				Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn) Is Nothing
			End Get
			Set(ByVal value As Boolean)
				If (Not value) Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn).HasValue Then
					' This uses the same placeholder date as CreatedOn and ModifiedOn, so all
					' three date flags behave alike.
					SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
				End If
			End Set
			
		End Property
		
		<XmlAttribute("DeletedBy")> _
		Public Property [DeletedBy]() As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(ByVal value As String)
				' Like CreatedBy and ModifiedBy, the value is passed to SetColumnValue as given.
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property
		
#End Region

#Region " Columns Struct "
		''' <summary>
		''' The column-name strings are Shared fields, so callers write Columns.Fk_Modulo without
		''' creating an instance. Every property getter and setter reads them at call time, so they
		''' must keep the values below.
		''' </summary>
		Public Structure Columns
			
			''' <summary>
			''' A Visual Basic structure must declare at least one instance member. This field
			''' exists only to meet that rule; the shared names below are the real content.
			''' </summary>
			Dim x as Integer
			''' <summary>
			''' These strings must match the ColumnName values in GetTableSchema exactly, including
			''' the upper-case PK_ and FK_ prefixes that the property names do not use. The property
			''' getters and setters pass this text to GetColumnValue and SetColumnValue.
			''' </summary>
			Public Shared Pk_PlanificacaoCursoHoras As String = "PK_PlanificacaoCursoHoras"
			''' <summary>
			''' Example use: New PlanificacaoCursoHora(Columns.Fk_PlanificacaoCurso, 12) hands
			''' FK_PlanificacaoCurso and 12 to LoadByParam.
			''' </summary>
			Public Shared Fk_PlanificacaoCurso As String = "FK_PlanificacaoCurso"
			Public Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
			Public Shared Fk_DistribuicaoModulo1 As String = "FK_DistribuicaoModulo1"
			Public Shared Fk_DistribuicaoModulo2 As String = "FK_DistribuicaoModulo2"
			Public Shared Fk_DistribuicaoModulo3 As String = "FK_DistribuicaoModulo3"
			Public Shared Fk_Modulo As String = "FK_Modulo"
			''' <summary>
			''' From here on the names carry no prefix, so each string equals its field name.
			''' </summary>
			Public Shared Horas1Ano1P As String = "Horas1Ano1P"
			Public Shared Horas1Ano2P As String = "Horas1Ano2P"
			Public Shared Horas1Ano3P As String = "Horas1Ano3P"
			Public Shared Tempos1Ano1P As String = "Tempos1Ano1P"
			Public Shared Tempos1Ano2P As String = "Tempos1Ano2P"
			Public Shared Tempos1Ano3P As String = "Tempos1Ano3P"
			Public Shared Horas2Ano1P As String = "Horas2Ano1P"
			Public Shared Horas2Ano2P As String = "Horas2Ano2P"
			Public Shared Horas2Ano3P As String = "Horas2Ano3P"
			Public Shared Tempos2Ano1P As String = "Tempos2Ano1P"
			Public Shared Tempos2Ano2P As String = "Tempos2Ano2P"
			Public Shared Tempos2Ano3P As String = "Tempos2Ano3P"
			Public Shared Horas3Ano1P As String = "Horas3Ano1P"
			Public Shared Horas3Ano2P As String = "Horas3Ano2P"
			Public Shared Horas3Ano3P As String = "Horas3Ano3P"
			Public Shared Tempos3Ano1P As String = "Tempos3Ano1P"
			Public Shared Tempos3Ano2P As String = "Tempos3Ano2P"
			Public Shared Tempos3Ano3P As String = "Tempos3Ano3P"
			''' <summary>
			''' The six audit names close the list in the same order they were added to the schema.
			''' </summary>
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared DeletedOn As String = "DeletedOn"
			''' <summary>
			''' This last entry matches the column at index 30.
			''' </summary>
			Public Shared DeletedBy As String = "DeletedBy"
			
		End Structure
		
#End Region		
		
		''' <summary>
		''' Adds one row with every column set from the arguments. The primary key is not taken
		''' because the database generates it. The parameters are not nullable, so each nullable
		''' column receives a value rather than NULL. To keep a column NULL, build an instance,
		''' clear it through its HasValue property, then call Save.
		''' </summary>
		Public Shared Sub Insert(varFk_PlanificacaoCurso as Integer,varFk_MatrizCurricular as Integer,varFk_DistribuicaoModulo1 as Integer,varFk_DistribuicaoModulo2 as Integer,varFk_DistribuicaoModulo3 as Integer,varFk_Modulo as Integer,varHoras1Ano1P as Double,varHoras1Ano2P as Double,varHoras1Ano3P as Double,varTempos1Ano1P as Double,varTempos1Ano2P as Double,varTempos1Ano3P as Double,varHoras2Ano1P as Double,varHoras2Ano2P as Double,varHoras2Ano3P as Double,varTempos2Ano1P as Double,varTempos2Ano2P as Double,varTempos2Ano3P as Double,varHoras3Ano1P as Double,varHoras3Ano2P as Double,varHoras3Ano3P as Double,varTempos3Ano1P as Double,varTempos3Ano2P as Double,varTempos3Ano3P as Double,varCreatedOn as DateTime,varCreatedBy as String,varModifiedOn as DateTime,varModifiedBy as String,varDeletedOn as DateTime,varDeletedBy as String)
		    ' The parameterless constructor applies SetDefaults and marks the record new, so the
		    ' Save at the end inserts a row. The key is left for the database to assign.
		    Dim item As New PlanificacaoCursoHora()
			
			' Each assignment goes through the property setter, which passes the value to
			' SetColumnValue under the matching Columns name. A 0 here is stored as 0, not as
			' NULL.
			item.Fk_PlanificacaoCurso = varFk_PlanificacaoCurso
			
			item.Fk_MatrizCurricular = varFk_MatrizCurricular
			
			item.Fk_DistribuicaoModulo1 = varFk_DistribuicaoModulo1
			
			item.Fk_DistribuicaoModulo2 = varFk_DistribuicaoModulo2
			
			item.Fk_DistribuicaoModulo3 = varFk_DistribuicaoModulo3
			
			item.Fk_Modulo = varFk_Modulo
			
			' Doubles are stored as given, so 2.5 hours stays 2.5.
			item.Horas1Ano1P = varHoras1Ano1P
			
			item.Horas1Ano2P = varHoras1Ano2P
			
			item.Horas1Ano3P = varHoras1Ano3P
			
			item.Tempos1Ano1P = varTempos1Ano1P
			
			item.Tempos1Ano2P = varTempos1Ano2P
			
			item.Tempos1Ano3P = varTempos1Ano3P
			
			item.Horas2Ano1P = varHoras2Ano1P
			
			item.Horas2Ano2P = varHoras2Ano2P
			
			item.Horas2Ano3P = varHoras2Ano3P
			
			item.Tempos2Ano1P = varTempos2Ano1P
			
			item.Tempos2Ano2P = varTempos2Ano2P
			
			item.Tempos2Ano3P = varTempos2Ano3P
			
			item.Horas3Ano1P = varHoras3Ano1P
			
			item.Horas3Ano2P = varHoras3Ano2P
			
			item.Horas3Ano3P = varHoras3Ano3P
			
			item.Tempos3Ano1P = varTempos3Ano1P
			
			item.Tempos3Ano2P = varTempos3Ano2P
			
			' This is the last of the 18 Double columns set here. None of them is left NULL by
			' this method.
			item.Tempos3Ano3P = varTempos3Ano3P
			
			' The date is stored exactly as given. Insert does not turn any particular DateTime
			' into NULL.
			item.CreatedOn = varCreatedOn
			
			' CreatedBy is taken from the argument. The user name passed to Save below is a
			' separate value.
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			' Even a row that is not meant to be deleted gets a DeletedOn value here, because the
			' parameter is a plain DateTime. DeletedOnHasValue will read True on the stored row.
			item.DeletedOn = varDeletedOn
			
			' The string goes to SetColumnValue as given, so passing Nothing here leaves DeletedBy
			' empty.
			item.DeletedBy = varDeletedBy
			
		    ' Outside an HTTP request HttpContext.Current is Nothing, so the user name comes from
		    ' the thread principal instead. This lets the same helper run both inside and outside
		    ' a web request.
		    If System.Web.HttpContext.Current IsNot Nothing
                ' Inside a web request, the name of the request's user is passed to Save.
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            else
                ' Otherwise the current thread's principal supplies the name, as in a background
                ' job or a test run.
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		''' <summary>
		''' Writes every column of the row identified by varPk_PlanificacaoCursoHoras from the
		''' arguments, replacing whatever was stored. The parameters are not nullable, so this
		''' method cannot set any column back to NULL: a missing number arrives as 0 and a missing
		''' date as whatever DateTime the caller passed. CreatedOn and CreatedBy are overwritten as
		''' well, so callers must pass the stored values to keep them.
		''' </summary>
		Public Shared Sub Update(varPk_PlanificacaoCursoHoras as Integer,varFk_PlanificacaoCurso as Integer,varFk_MatrizCurricular as Integer,varFk_DistribuicaoModulo1 as Integer,varFk_DistribuicaoModulo2 as Integer,varFk_DistribuicaoModulo3 as Integer,varFk_Modulo as Integer,varHoras1Ano1P as Double,varHoras1Ano2P as Double,varHoras1Ano3P as Double,varTempos1Ano1P as Double,varTempos1Ano2P as Double,varTempos1Ano3P as Double,varHoras2Ano1P as Double,varHoras2Ano2P as Double,varHoras2Ano3P as Double,varTempos2Ano1P as Double,varTempos2Ano2P as Double,varTempos2Ano3P as Double,varHoras3Ano1P as Double,varHoras3Ano2P as Double,varHoras3Ano3P as Double,varTempos3Ano1P as Double,varTempos3Ano2P as Double,varTempos3Ano3P as Double,varCreatedOn as DateTime,varCreatedBy as String,varModifiedOn as DateTime,varModifiedBy as String,varDeletedOn as DateTime,varDeletedBy as String)
			' The record starts as new, exactly as in Insert. The IsNew assignment further down is
			' what turns the save into an update.
			Dim item As New PlanificacaoCursoHora()
			
				' The key only selects which row the update targets. The other arguments replace
				' the stored values in full.
				item.Pk_PlanificacaoCursoHoras = varPk_PlanificacaoCursoHoras
				
				' As in Insert, each value goes through its property setter, so 0 is written as 0
				' and never as NULL.
				item.Fk_PlanificacaoCurso = varFk_PlanificacaoCurso
				
				item.Fk_MatrizCurricular = varFk_MatrizCurricular
				
				item.Fk_DistribuicaoModulo1 = varFk_DistribuicaoModulo1
				
				item.Fk_DistribuicaoModulo2 = varFk_DistribuicaoModulo2
				
				item.Fk_DistribuicaoModulo3 = varFk_DistribuicaoModulo3
				
				item.Fk_Modulo = varFk_Modulo
				
				item.Horas1Ano1P = varHoras1Ano1P
				
				item.Horas1Ano2P = varHoras1Ano2P
				
				item.Horas1Ano3P = varHoras1Ano3P
				
				item.Tempos1Ano1P = varTempos1Ano1P
				
				item.Tempos1Ano2P = varTempos1Ano2P
				
				item.Tempos1Ano3P = varTempos1Ano3P
				
				item.Horas2Ano1P = varHoras2Ano1P
				
				item.Horas2Ano2P = varHoras2Ano2P
				
				item.Horas2Ano3P = varHoras2Ano3P
				
				item.Tempos2Ano1P = varTempos2Ano1P
				
				item.Tempos2Ano2P = varTempos2Ano2P
				
				item.Tempos2Ano3P = varTempos2Ano3P
				
				item.Horas3Ano1P = varHoras3Ano1P
				
				item.Horas3Ano2P = varHoras3Ano2P
				
				item.Horas3Ano3P = varHoras3Ano3P
				
				item.Tempos3Ano1P = varTempos3Ano1P
				
				item.Tempos3Ano2P = varTempos3Ano2P
				
				item.Tempos3Ano3P = varTempos3Ano3P
				
				' Whatever date the caller passes replaces the stored creation date. For example,
				' passing 1 January 1900 stores that date, which then reads like NULL through
				' CreatedOn but makes CreatedOnHasValue True.
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
				' DeletedOn is replaced as well. A caller updating a live row still has to pass
				' some date here.
				item.DeletedOn = varDeletedOn
				
				item.DeletedBy = varDeletedBy
				
				' The item is built from scratch rather than loaded. Without this flag, Save would
				' treat it as new and insert a second row instead of updating the row with this
				' key.
				item.IsNew = False
				
			' Same user-name choice as in Insert. Keep the two helpers in step if the source of
			' the acting user changes.
			If System.Web.HttpContext.Current IsNot Nothing
                ' Inside a web request the request user's name goes to Save, as in Insert.
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            else
                ' Outside a request the thread principal's name is used instead.
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		#Region " Typed Columns "
		
		Public Shared ReadOnly Property Pk_PlanificacaoCursoHorasColumn() As TableSchema.TableColumn
			Get
				' Indexes here follow the order of the schema.Columns.Add calls in GetTableSchema.
				' They start at 0 with the primary key and end at 30 with DeletedBy. Adding,
				' removing or reordering a column there shifts every later index. For example,
				' Tempos3Ano3P is the 25th column added, so it sits at index 24.
				Return Schema.Columns(0)
			End Get
		End Property
		
		''' <summary>
		''' This is index 1, the first FK_ column.
		''' </summary>
		Public Shared ReadOnly Property Fk_PlanificacaoCursoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		''' <summary>
		''' Indexes 3, 4 and 5 hold FK_DistribuicaoModulo1, 2 and 3 in that order.
		''' </summary>
		Public Shared ReadOnly Property Fk_DistribuicaoModulo1Column() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_DistribuicaoModulo2Column() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_DistribuicaoModulo3Column() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
			Get
				' This is index 6, the last integer column.
				Return Schema.Columns(6)
			End Get
		End Property
		
		''' <summary>
		''' Index 7 opens the 18 Double columns, which end at index 24.
		''' </summary>
		Public Shared ReadOnly Property Horas1Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas1Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas1Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		''' <summary>
		''' This is index 10, the first Tempos column. The Horas and Tempos blocks alternate every
		''' three indexes.
		''' </summary>
		Public Shared ReadOnly Property Tempos1Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos1Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos1Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property
		
		''' <summary>
		''' Index 13 equals 7 plus 6, because each digit group 1, 2 and 3 spans one Horas block and
		''' one Tempos block of three columns, six in all. Likewise Horas3Ano1P sits at 7 plus 12,
		''' which is 19.
		''' </summary>
		Public Shared ReadOnly Property Horas2Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas2Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas2Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(15)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos2Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(16)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos2Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(17)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos2Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(18)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas3Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(19)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas3Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(20)
			End Get
		End Property
		
		Public Shared ReadOnly Property Horas3Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(21)
			End Get
		End Property
		
		''' <summary>
		''' This is index 22, the first column of the Tempos3 block.
		''' </summary>
		Public Shared ReadOnly Property Tempos3Ano1PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(22)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos3Ano2PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(23)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tempos3Ano3PColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(24)
			End Get
		End Property
		
		''' <summary>
		''' Index 25 begins the audit columns. Their date columns sit at indexes 25, 27 and 29, and
		''' the user names at 26, 28 and 30.
		''' </summary>
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(25)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(26)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(27)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(28)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(29)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				' Index 30 is the last valid index. With 31 columns added, Schema.Columns(31)
				' would be out of range.
				Return Schema.Columns(30)
			End Get
		End Property
		
		#End Region
    End Class
End Namespace
