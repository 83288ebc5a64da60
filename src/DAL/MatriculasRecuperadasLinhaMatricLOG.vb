Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL

	'''<summary>
	'''A class which represents the D_MatriculasRecuperadasLinhaMatricLOG table.
	'''</summary>
	<Serializable()> _
	Public Class MatriculasRecuperadasLinhaMatricLOG
		Inherits ActiveRecord(Of MatriculasRecuperadasLinhaMatricLOG)

		#Region ".ctors and Default Settings"

		''' <summary>
		''' The parameterless constructor builds the schema, applies SetDefaults and then marks the
		''' record new, so its first Save is an insert.
		''' </summary>
		Public Sub New()
			' Me.SetSQLProps() calls a Shared method through the instance. It behaves the same as
			' calling it by the class name, and the instance plays no part in building the schema.
			Me.SetSQLProps()
			' Insert and Update below both start from this constructor, so whatever SetDefaults
			' puts here is the state they then overwrite column by column.
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' With True, the database defaults are applied through ForceDefaults; with False, no
		''' defaults are applied at all. Unlike the other constructors, this one never calls
		''' SetDefaults.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			Me.SetSQLProps()
			' The flag only decides whether ForceDefaults runs. The schema is built and MarkNew
			' runs in both cases, so a record from New(False) is still new and its Save inserts a
			' row.
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub

		''' <summary>
		''' A private wrapper around SetDefaults. The parameterless, keyed and column-value
		''' constructors call it; New(Boolean) is the one constructor that skips it.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' This loads the row whose primary key equals keyID. Defaults are set first and then
		''' replaced by the loaded values. The record is not marked new here.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			' keyID is typed Object and passed on as is. The key column is declared Int32, so an
			' Integer is the natural argument, for example New
			' MatriculasRecuperadasLinhaMatricLOG(42).
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' columnName is a database column name, so pass a value from the Columns structure. For
		''' example, Columns.Fk_MatriculaRecuperadaLOG holds "FK_MatriculaRecuperadaLOG".
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			' Both arguments go straight to LoadByParam. Nothing here checks that columnName is
			' one of the Columns values or that columnValue suits that column's type.
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' This runs first in every constructor, so the table schema is in place before defaults
		''' are set or a row is loaded.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			' GetTableSchema guards itself with IsSchemaInitialized, so after the first build each
			' constructor pays only for that check.
			GetTableSchema()
		End Sub

		#End Region

		#Region "Schema and Query Accessor"

        ''' <summary>
        ''' This builds the schema on first use when no instance has been created yet. Shared
        ''' members such as CreateQuery and the column accessors can therefore be used without
        ''' constructing a record.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' This tests BaseSchema. GetTableSchema then applies its own IsSchemaInitialized
                ' test before it builds anything.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                ' After SetSQLProps, BaseSchema holds the table built in GetTableSchema.
                ' CreateQuery and every column accessor read it through this property.
                Return BaseSchema
            End Get
        End Property

		''' <summary>
		''' Private and Shared, so it is reached only through SetSQLProps, either from a constructor
		''' or from the Schema property.
		''' </summary>
		Private Shared Sub GetTableSchema()
			' The schema is built and registered only once. Later calls return without doing
			' anything.
			If (Not IsSchemaInitialized) Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("D_MatriculasRecuperadasLinhaMatricLOG", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' The columns are added in a fixed order: key, parent log, curriculum, old and new
				' line data, module data, grades, then audit fields. The Table Column Accessor
				' region reads them back by this position.
				schema.Columns = New TableSchema.TableColumnCollection()
				' The table is placed in the dbo schema. The table name given to the Table
				' constructor above and the one given to AddSchema at the end are separate
				' literals and must stay equal.
				schema.SchemaName = "dbo"
				' The primary key is auto-incremented and is the only column declared not
				' nullable; every other column accepts NULL.
				Dim colvarPK_MatriculaRecuperadaLinhaMatricLOG As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.ColumnName = "PK_MatriculaRecuperadaLinhaMatricLOG"
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.DataType = DbType.Int32
				' MaxLength 0 is used for every fixed-size column here (Int32, Double and
				' DateTime). Only the AnsiString columns carry a length.
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.MaxLength = 0
				' AutoIncrement marks the key as generated by the database. Insert leaves it
				' unset, and Update is the only method here that assigns it.
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.AutoIncrement = true
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.IsNullable = false
				' This is the only column flagged IsPrimaryKey, so it is the one LoadByKey in the
				' keyed constructor and the Update path match rows on.
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.IsPrimaryKey = true
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.IsForeignKey = false
				colvarPK_MatriculaRecuperadaLinhaMatricLOG.IsReadOnly = false
				schema.Columns.Add(colvarPK_MatriculaRecuperadaLinhaMatricLOG)

				Dim colvarFK_MatriculaRecuperadaLOG As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' This is the second column added, so Fk_MatriculaRecuperadaLOGColumn reads it
				' back as index 1.
				colvarFK_MatriculaRecuperadaLOG.ColumnName = "FK_MatriculaRecuperadaLOG"
				colvarFK_MatriculaRecuperadaLOG.DataType = DbType.Int32
				colvarFK_MatriculaRecuperadaLOG.MaxLength = 0
				colvarFK_MatriculaRecuperadaLOG.AutoIncrement = false
				' This and every later column is nullable. That is why each non-string property
				' below has a HasValue companion for telling NULL apart from the substitute value.
				colvarFK_MatriculaRecuperadaLOG.IsNullable = true
				colvarFK_MatriculaRecuperadaLOG.IsPrimaryKey = false
				' None of the FK_ columns is declared as a foreign key in this schema.
				colvarFK_MatriculaRecuperadaLOG.IsForeignKey = false
				colvarFK_MatriculaRecuperadaLOG.IsReadOnly = false
				schema.Columns.Add(colvarFK_MatriculaRecuperadaLOG)

				' FK_MatrizCurricular, index 2, is an Int32 like the other FK_ columns. It is
				' exposed as an Integer property that reads 0 for NULL.
				Dim colvarFK_MatrizCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_MatrizCurricular.ColumnName = "FK_MatrizCurricular"
				colvarFK_MatrizCurricular.DataType = DbType.Int32
				colvarFK_MatrizCurricular.MaxLength = 0
				colvarFK_MatrizCurricular.AutoIncrement = false
				colvarFK_MatrizCurricular.IsNullable = true
				colvarFK_MatrizCurricular.IsPrimaryKey = false
				colvarFK_MatrizCurricular.IsForeignKey = false
				colvarFK_MatrizCurricular.IsReadOnly = false
				schema.Columns.Add(colvarFK_MatrizCurricular)

				' Disciplina, index 3, is the first of four string columns; the others are
				' NomeModulo, CreatedBy and ModifiedBy.
				Dim colvarDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDisciplina.ColumnName = "Disciplina"
				colvarDisciplina.DataType = DbType.AnsiString
				' Disciplina and NomeModulo are declared as non-Unicode strings of at most 255
				' characters.
				colvarDisciplina.MaxLength = 255
				colvarDisciplina.AutoIncrement = false
				colvarDisciplina.IsNullable = true
				colvarDisciplina.IsPrimaryKey = false
				colvarDisciplina.IsForeignKey = false
				colvarDisciplina.IsReadOnly = false
				schema.Columns.Add(colvarDisciplina)

				' Indexes 4 to 7 hold FK_LinhaMatriculaAntiga, FK_SituacaoAntiga,
				' DataSituacaoAntiga and ClassificacaoAntiga. Indexes 8 to 11 repeat the same four
				' types in the same order with the Nova names.
				Dim colvarFK_LinhaMatriculaAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_LinhaMatriculaAntiga.ColumnName = "FK_LinhaMatriculaAntiga"
				colvarFK_LinhaMatriculaAntiga.DataType = DbType.Int32
				colvarFK_LinhaMatriculaAntiga.MaxLength = 0
				colvarFK_LinhaMatriculaAntiga.AutoIncrement = false
				colvarFK_LinhaMatriculaAntiga.IsNullable = true
				colvarFK_LinhaMatriculaAntiga.IsPrimaryKey = false
				colvarFK_LinhaMatriculaAntiga.IsForeignKey = false
				colvarFK_LinhaMatriculaAntiga.IsReadOnly = false
				schema.Columns.Add(colvarFK_LinhaMatriculaAntiga)

				Dim colvarFK_SituacaoAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_SituacaoAntiga.ColumnName = "FK_SituacaoAntiga"
				colvarFK_SituacaoAntiga.DataType = DbType.Int32
				colvarFK_SituacaoAntiga.MaxLength = 0
				colvarFK_SituacaoAntiga.AutoIncrement = false
				colvarFK_SituacaoAntiga.IsNullable = true
				colvarFK_SituacaoAntiga.IsPrimaryKey = false
				colvarFK_SituacaoAntiga.IsForeignKey = false
				colvarFK_SituacaoAntiga.IsReadOnly = false
				schema.Columns.Add(colvarFK_SituacaoAntiga)

				' DataSituacaoAntiga, index 6, is the first DateTime column. Every DateTime column
				' here is nullable, and every one reads as 1 January 1900 when NULL.
				Dim colvarDataSituacaoAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataSituacaoAntiga.ColumnName = "DataSituacaoAntiga"
				colvarDataSituacaoAntiga.DataType = DbType.DateTime
				colvarDataSituacaoAntiga.MaxLength = 0
				colvarDataSituacaoAntiga.AutoIncrement = false
				colvarDataSituacaoAntiga.IsNullable = true
				colvarDataSituacaoAntiga.IsPrimaryKey = false
				colvarDataSituacaoAntiga.IsForeignKey = false
				colvarDataSituacaoAntiga.IsReadOnly = false
				schema.Columns.Add(colvarDataSituacaoAntiga)

				Dim colvarClassificacaoAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarClassificacaoAntiga.ColumnName = "ClassificacaoAntiga"
				' Classification and grade columns are declared as DbType.Double and read back as
				' Double, with 0 standing in for NULL.
				colvarClassificacaoAntiga.DataType = DbType.Double
				colvarClassificacaoAntiga.MaxLength = 0
				colvarClassificacaoAntiga.AutoIncrement = false
				colvarClassificacaoAntiga.IsNullable = true
				colvarClassificacaoAntiga.IsPrimaryKey = false
				colvarClassificacaoAntiga.IsForeignKey = false
				colvarClassificacaoAntiga.IsReadOnly = false
				schema.Columns.Add(colvarClassificacaoAntiga)

				' FK_LinhaMatriculaNova starts the mirrored group at index 8. Insert and Update
				' take their parameters in this same column order, so a change to either group has
				' to be carried into both methods.
				Dim colvarFK_LinhaMatriculaNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_LinhaMatriculaNova.ColumnName = "FK_LinhaMatriculaNova"
				colvarFK_LinhaMatriculaNova.DataType = DbType.Int32
				colvarFK_LinhaMatriculaNova.MaxLength = 0
				colvarFK_LinhaMatriculaNova.AutoIncrement = false
				colvarFK_LinhaMatriculaNova.IsNullable = true
				colvarFK_LinhaMatriculaNova.IsPrimaryKey = false
				colvarFK_LinhaMatriculaNova.IsForeignKey = false
				colvarFK_LinhaMatriculaNova.IsReadOnly = false
				schema.Columns.Add(colvarFK_LinhaMatriculaNova)

				Dim colvarFK_SituacaoNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_SituacaoNova.ColumnName = "FK_SituacaoNova"
				colvarFK_SituacaoNova.DataType = DbType.Int32
				colvarFK_SituacaoNova.MaxLength = 0
				colvarFK_SituacaoNova.AutoIncrement = false
				colvarFK_SituacaoNova.IsNullable = true
				colvarFK_SituacaoNova.IsPrimaryKey = false
				colvarFK_SituacaoNova.IsForeignKey = false
				colvarFK_SituacaoNova.IsReadOnly = false
				schema.Columns.Add(colvarFK_SituacaoNova)

				Dim colvarDataSituacaoNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataSituacaoNova.ColumnName = "DataSituacaoNova"
				colvarDataSituacaoNova.DataType = DbType.DateTime
				colvarDataSituacaoNova.MaxLength = 0
				colvarDataSituacaoNova.AutoIncrement = false
				colvarDataSituacaoNova.IsNullable = true
				colvarDataSituacaoNova.IsPrimaryKey = false
				colvarDataSituacaoNova.IsForeignKey = false
				colvarDataSituacaoNova.IsReadOnly = false
				schema.Columns.Add(colvarDataSituacaoNova)

				Dim colvarClassificacaoNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarClassificacaoNova.ColumnName = "ClassificacaoNova"
				colvarClassificacaoNova.DataType = DbType.Double
				colvarClassificacaoNova.MaxLength = 0
				colvarClassificacaoNova.AutoIncrement = false
				colvarClassificacaoNova.IsNullable = true
				colvarClassificacaoNova.IsPrimaryKey = false
				colvarClassificacaoNova.IsForeignKey = false
				colvarClassificacaoNova.IsReadOnly = false
				schema.Columns.Add(colvarClassificacaoNova)

				' FK_ModuloCurricular and NomeModulo, at indexes 12 and 13, sit between the two
				' groups and the module grade columns. They have no Antiga or Nova twin.
				Dim colvarFK_ModuloCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_ModuloCurricular.ColumnName = "FK_ModuloCurricular"
				colvarFK_ModuloCurricular.DataType = DbType.Int32
				colvarFK_ModuloCurricular.MaxLength = 0
				colvarFK_ModuloCurricular.AutoIncrement = false
				colvarFK_ModuloCurricular.IsNullable = true
				colvarFK_ModuloCurricular.IsPrimaryKey = false
				colvarFK_ModuloCurricular.IsForeignKey = false
				colvarFK_ModuloCurricular.IsReadOnly = false
				schema.Columns.Add(colvarFK_ModuloCurricular)

				Dim colvarNomeModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNomeModulo.ColumnName = "NomeModulo"
				colvarNomeModulo.DataType = DbType.AnsiString
				colvarNomeModulo.MaxLength = 255
				colvarNomeModulo.AutoIncrement = false
				colvarNomeModulo.IsNullable = true
				colvarNomeModulo.IsPrimaryKey = false
				colvarNomeModulo.IsForeignKey = false
				colvarNomeModulo.IsReadOnly = false
				schema.Columns.Add(colvarNomeModulo)

				' Indexes 14 to 16 and 17 to 19 form a second mirrored pair. Each is an Int32 key,
				' a Double grade and a DateTime, once with the Antiga names and once with the Nova
				' names.
				Dim colvarFK_LinhaMatriculaModuloAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_LinhaMatriculaModuloAntiga.ColumnName = "FK_LinhaMatriculaModuloAntiga"
				colvarFK_LinhaMatriculaModuloAntiga.DataType = DbType.Int32
				colvarFK_LinhaMatriculaModuloAntiga.MaxLength = 0
				colvarFK_LinhaMatriculaModuloAntiga.AutoIncrement = false
				colvarFK_LinhaMatriculaModuloAntiga.IsNullable = true
				colvarFK_LinhaMatriculaModuloAntiga.IsPrimaryKey = false
				colvarFK_LinhaMatriculaModuloAntiga.IsForeignKey = false
				colvarFK_LinhaMatriculaModuloAntiga.IsReadOnly = false
				schema.Columns.Add(colvarFK_LinhaMatriculaModuloAntiga)

				Dim colvarNotaAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNotaAntiga.ColumnName = "NotaAntiga"
				colvarNotaAntiga.DataType = DbType.Double
				colvarNotaAntiga.MaxLength = 0
				colvarNotaAntiga.AutoIncrement = false
				colvarNotaAntiga.IsNullable = true
				colvarNotaAntiga.IsPrimaryKey = false
				colvarNotaAntiga.IsForeignKey = false
				colvarNotaAntiga.IsReadOnly = false
				schema.Columns.Add(colvarNotaAntiga)

				Dim colvarDataNotaAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataNotaAntiga.ColumnName = "DataNotaAntiga"
				colvarDataNotaAntiga.DataType = DbType.DateTime
				colvarDataNotaAntiga.MaxLength = 0
				colvarDataNotaAntiga.AutoIncrement = false
				colvarDataNotaAntiga.IsNullable = true
				colvarDataNotaAntiga.IsPrimaryKey = false
				colvarDataNotaAntiga.IsForeignKey = false
				colvarDataNotaAntiga.IsReadOnly = false
				schema.Columns.Add(colvarDataNotaAntiga)

				Dim colvarFK_LinhaMatriculaModuloNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFK_LinhaMatriculaModuloNova.ColumnName = "FK_LinhaMatriculaModuloNova"
				colvarFK_LinhaMatriculaModuloNova.DataType = DbType.Int32
				colvarFK_LinhaMatriculaModuloNova.MaxLength = 0
				colvarFK_LinhaMatriculaModuloNova.AutoIncrement = false
				colvarFK_LinhaMatriculaModuloNova.IsNullable = true
				colvarFK_LinhaMatriculaModuloNova.IsPrimaryKey = false
				colvarFK_LinhaMatriculaModuloNova.IsForeignKey = false
				colvarFK_LinhaMatriculaModuloNova.IsReadOnly = false
				schema.Columns.Add(colvarFK_LinhaMatriculaModuloNova)

				Dim colvarNotaNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNotaNova.ColumnName = "NotaNova"
				colvarNotaNova.DataType = DbType.Double
				colvarNotaNova.MaxLength = 0
				colvarNotaNova.AutoIncrement = false
				colvarNotaNova.IsNullable = true
				colvarNotaNova.IsPrimaryKey = false
				colvarNotaNova.IsForeignKey = false
				colvarNotaNova.IsReadOnly = false
				schema.Columns.Add(colvarNotaNova)

				Dim colvarDataNotaNova As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataNotaNova.ColumnName = "DataNotaNova"
				colvarDataNotaNova.DataType = DbType.DateTime
				colvarDataNotaNova.MaxLength = 0
				colvarDataNotaNova.AutoIncrement = false
				colvarDataNotaNova.IsNullable = true
				colvarDataNotaNova.IsPrimaryKey = false
				colvarDataNotaNova.IsForeignKey = false
				colvarDataNotaNova.IsReadOnly = false
				schema.Columns.Add(colvarDataNotaNova)

				' The audit columns close the list at indexes 20 to 23, alternating DateTime and
				' AnsiString: CreatedOn, CreatedBy, ModifiedOn, ModifiedBy.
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

				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' CreatedBy and ModifiedBy are declared as non-Unicode strings with a maximum
				' length of 50 characters.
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

				' BaseSchema is assigned before the schema is registered with the provider. From
				' here on, the Schema property returns it without rebuilding.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_MatriculasRecuperadasLinhaMatricLOG",schema)
			End If
		End Sub

		''' <summary>
		''' Each call wraps the same shared schema in a new Query, so conditions set on one query
		''' never appear on another.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			' This uses Schema rather than BaseSchema, so a query can be built before any instance
			' exists.
			Return New Query(Schema)
		End Function

		#End Region

		#Region "Props"

		  ''' <summary>
		  ''' The XML attribute names follow the property spelling (Pk_, Fk_) rather than the column
		  ''' spelling (PK_, FK_), so serialized XML does not carry the database names.
		  ''' </summary>
		  <XmlAttribute("Pk_MatriculaRecuperadaLinhaMatricLOG")> _
		  Public Property Pk_MatriculaRecuperadaLinhaMatricLOG() As Integer
			  Get
				  ' The key is the only column declared not nullable, so it is read as a plain
				  ' Integer with no NULL fallback.
				  Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaRecuperadaLinhaMatricLOG)
			  End Get
			  Set(ByVal value As Integer)
				  ' Update assigns the key through this setter to choose the row it writes. On an
				  ' existing instance, changing the key only changes the stored value and does not
				  ' reload any other column.
				  SetColumnValue(Columns.Pk_MatriculaRecuperadaLinhaMatricLOG, value)
			  End Set
		  End Property

		  ''' <summary>
		  ''' Every nullable Int32, Double and DateTime column has two properties: this kind for the
		  ''' value and a HasValue companion for the NULL state. The pattern repeats for each such
		  ''' column below.
		  ''' </summary>
		  <XmlAttribute("Fk_MatriculaRecuperadaLOG")> _
		  Public Property Fk_MatriculaRecuperadaLOG() As Integer
			  Get
				  ' Reading through Nullable(Of Integer) lets the getter see NULL as Nothing
				  ' before the If below replaces it with 0.
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaRecuperadaLOG)
				  ' NULL is read as 0, so a stored 0 and a NULL look the same here. Use
				  ' Fk_MatriculaRecuperadaLOGHasValue to tell them apart.
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  ' This setter always writes a number. To put NULL back, set
				  ' Fk_MatriculaRecuperadaLOGHasValue to False.
				  SetColumnValue(Columns.Fk_MatriculaRecuperadaLOG, value)
			  End Set
		  End Property

		  ''' <summary>
		  ''' This property is not written to XML. The value property is written as an attribute
		  ''' holding 0 for NULL, so an XML round trip turns a NULL column into 0.
		  ''' </summary>
		  <XmlIgnore()> _
		  Public Property Fk_MatriculaRecuperadaLOGHasValue() As Boolean
			  Get
				  ' This is True whenever the column is not NULL, even when the stored value is 0.
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaRecuperadaLOG) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  ' Setting False writes NULL whatever the column held. Setting True writes 0 only
				  ' when the column is NULL and leaves any existing value alone. For example, a
				  ' column holding 7 still holds 7 after True.
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaRecuperadaLOG)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_MatriculaRecuperadaLOG, Nothing)
				  ElseIf value And cval Is Nothing Then
					  ' 0 is also what the getter returns for NULL, so Fk_MatriculaRecuperadaLOG
					  ' reads 0 both before and after this step. Only HasValue moves from False to
					  ' True.
					  SetColumnValue(Columns.Fk_MatriculaRecuperadaLOG, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' This follows the same value/HasValue pattern as Fk_MatriculaRecuperadaLOG: NULL reads
		  ''' as 0, and assignment always stores a number.
		  ''' </summary>
		  <XmlAttribute("Fk_MatrizCurricular")> _
		  Public Property Fk_MatrizCurricular() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
				  ' The If expression unwraps the Nullable(Of Integer). It gives 0 for NULL and
				  ' the stored number otherwise, for example 12 for a stored 12.
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_MatrizCurricular, value)
			  End Set
		  End Property

		  ''' <summary>
		  ''' Check this before treating Fk_MatrizCurricular = 0 as a real stored value.
		  ''' </summary>
		  <XmlIgnore()> _
		  Public Property Fk_MatrizCurricularHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatrizCurricular)
				  If (Not value) Then
					  ' Writing Nothing is how every HasValue setter stores NULL. The value setter
					  ' cannot do this because its parameter is a non-nullable Integer.
					  SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_MatrizCurricular, 0)
				  End If
			  End Set
		  End Property

		  <XmlAttribute("Disciplina")> _
		  Public Property Disciplina() As String
			  Get
				  ' A NULL string comes back as Nothing. Unlike the numeric and date properties,
				  ' strings get no substitute value and no HasValue companion.
				  Return GetColumnValue(Of String)(Columns.Disciplina)
			  End Get
			  Set(ByVal value As String)
				  ' Assigning Nothing writes Nothing, the same value the HasValue setters use for
				  ' NULL, so a string column can be cleared directly through this property.
				  SetColumnValue(Columns.Disciplina, value)
			  End Set
		  End Property

		  ''' <summary>
		  ''' Fk_LinhaMatriculaAntiga has a twin, Fk_LinhaMatriculaNova, with the same NULL handling
		  ''' written line for line.
		  ''' </summary>
		  <XmlAttribute("Fk_LinhaMatriculaAntiga")> _
		  Public Property Fk_LinhaMatriculaAntiga() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaAntiga)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_LinhaMatriculaAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_LinhaMatriculaAntigaHasValue() As Boolean
			  Get
				  ' True means the column holds a number, 0 included. False means NULL, which the
				  ' value property shows as 0.
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaAntiga, 0)
				  End If
			  End Set
		  End Property

		  <XmlAttribute("Fk_SituacaoAntiga")> _
		  Public Property Fk_SituacaoAntiga() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoAntiga)
				  ' Only NULL is replaced. Any stored number, negative or positive, passes through
				  ' unchanged.
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_SituacaoAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_SituacaoAntigaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoAntiga)
				  If (Not value) Then
					  ' Setting HasValue to False clears whatever key was stored, and a later read
					  ' of Fk_SituacaoAntiga then returns 0.
					  SetColumnValue(Columns.Fk_SituacaoAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_SituacaoAntiga, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' The getter never returns DateTime.MinValue for NULL. Code that tests for MinValue to
		  ''' find a missing date will not find one and needs DataSituacaoAntigaHasValue instead.
		  ''' </summary>
		  <XmlAttribute("DataSituacaoAntiga")> _
		  Public Property DataSituacaoAntiga() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoAntiga)
                  ' A NULL date is read as 1 January 1900, and a stored 1 January 1900 reads the
                  ' same. Use DataSituacaoAntigaHasValue to detect NULL.
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.DataSituacaoAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property DataSituacaoAntigaHasValue() As Boolean
			  Get
				  ' This reads the column as Nullable(Of DateTime) directly, so it sees NULL even
				  ' though the value property hides it behind 1 January 1900.
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.DataSituacaoAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
                      ' Setting True on a NULL date writes 1 January 1900, the same date the
                      ' getter returns for NULL. The value read is therefore the same before and
                      ' after; only HasValue changes.
                      SetColumnValue(Columns.DataSituacaoAntiga, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' Double columns follow the Integer pattern exactly. NULL reads as 0, and setting
		  ''' HasValue to True on a NULL column writes 0.
		  ''' </summary>
		  <XmlAttribute("ClassificacaoAntiga")> _
		  Public Property ClassificacaoAntiga() As Double
			  Get
				  Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoAntiga)
				  ' A NULL classification reads as 0, the same as a stored 0. Use
				  ' ClassificacaoAntigaHasValue to tell them apart.
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Double)
				  ' Any Double is stored as given. The schema sets no range, so values such as
				  ' -1.5 or 1000 are written unchanged.
				  SetColumnValue(Columns.ClassificacaoAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property ClassificacaoAntigaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.ClassificacaoAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.ClassificacaoAntiga, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' Fk_LinhaMatriculaNova, at index 8, mirrors Fk_LinhaMatriculaAntiga and reads 0 for
		  ''' NULL.
		  ''' </summary>
		  <XmlAttribute("Fk_LinhaMatriculaNova")> _
		  Public Property Fk_LinhaMatriculaNova() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaNova)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_LinhaMatriculaNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_LinhaMatriculaNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaNova)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaNova, Nothing)
				  ElseIf value And cval Is Nothing Then
					  ' As with every Integer HasValue setter, True on a NULL column stores 0, and
					  ' True on a column that already holds a value changes nothing.
					  SetColumnValue(Columns.Fk_LinhaMatriculaNova, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' Fk_SituacaoNova, at index 9, follows the same Integer pattern as Fk_SituacaoAntiga.
		  ''' </summary>
		  <XmlAttribute("Fk_SituacaoNova")> _
		  Public Property Fk_SituacaoNova() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoNova)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_SituacaoNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_SituacaoNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SituacaoNova)
				  If (Not value) Then
					  ' cval is consulted only for True. False writes NULL whether or not the
					  ' column was already NULL.
					  SetColumnValue(Columns.Fk_SituacaoNova, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_SituacaoNova, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' DataSituacaoNova, at index 10, reads as 1 January 1900 when NULL, like every other
		  ''' DateTime column here.
		  ''' </summary>
		  <XmlAttribute("DataSituacaoNova")> _
		  Public Property DataSituacaoNova() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoNova)
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.DataSituacaoNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property DataSituacaoNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSituacaoNova)
				  If (Not value) Then
					  SetColumnValue(Columns.DataSituacaoNova, Nothing)
				  ElseIf value And cval Is Nothing Then
                      SetColumnValue(Columns.DataSituacaoNova, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' ClassificacaoNova, index 11, closes the Nova group. It reads 0 for NULL, so a
		  ''' classification of 0 needs ClassificacaoNovaHasValue to be told apart from a missing
		  ''' one.
		  ''' </summary>
		  <XmlAttribute("ClassificacaoNova")> _
		  Public Property ClassificacaoNova() As Double
			  Get
				  Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoNova)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Double)
				  SetColumnValue(Columns.ClassificacaoNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property ClassificacaoNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.ClassificacaoNova)
				  If (Not value) Then
					  SetColumnValue(Columns.ClassificacaoNova, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.ClassificacaoNova, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' Fk_ModuloCurricular, index 12, lies outside both mirrored groups but uses the same
		  ''' value/HasValue pair.
		  ''' </summary>
		  <XmlAttribute("Fk_ModuloCurricular")> _
		  Public Property Fk_ModuloCurricular() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_ModuloCurricular, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_ModuloCurricularHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_ModuloCurricular, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_ModuloCurricular, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' NomeModulo, index 13, is read and written exactly like Disciplina.
		  ''' </summary>
		  <XmlAttribute("NomeModulo")> _
		  Public Property NomeModulo() As String
			  Get
				  Return GetColumnValue(Of String)(Columns.NomeModulo)
			  End Get
			  Set(ByVal value As String)
				  SetColumnValue(Columns.NomeModulo, value)
			  End Set
		  End Property

		  ''' <summary>
		  ''' This is index 14, the first of three Antiga module columns:
		  ''' Fk_LinhaMatriculaModuloAntiga, NotaAntiga and DataNotaAntiga.
		  ''' </summary>
		  <XmlAttribute("Fk_LinhaMatriculaModuloAntiga")> _
		  Public Property Fk_LinhaMatriculaModuloAntiga() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloAntiga)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_LinhaMatriculaModuloAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_LinhaMatriculaModuloAntigaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaModuloAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaModuloAntiga, 0)
				  End If
			  End Set
		  End Property

		  <XmlAttribute("NotaAntiga")> _
		  Public Property NotaAntiga() As Double
			  Get
				  Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NotaAntiga)
				  ' A NULL grade reads as 0, so a stored grade of 0 and a missing grade look
				  ' identical without NotaAntigaHasValue.
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Double)
				  ' Assigning 0 here and setting NotaAntigaHasValue to True on a NULL column both
				  ' end with 0 stored. A nonzero grade, for example 7.5, can only come from
				  ' assignment.
				  SetColumnValue(Columns.NotaAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property NotaAntigaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Double))(Columns.NotaAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NotaAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.NotaAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.NotaAntiga, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' DataNotaAntiga, index 16, goes with NotaAntiga, but the two columns are nullable
		  ''' independently, so one can be NULL while the other holds a value.
		  ''' </summary>
		  <XmlAttribute("DataNotaAntiga")> _
		  Public Property DataNotaAntiga() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaAntiga)
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.DataNotaAntiga, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property DataNotaAntigaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaAntiga) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaAntiga)
				  If (Not value) Then
					  SetColumnValue(Columns.DataNotaAntiga, Nothing)
				  ElseIf value And cval Is Nothing Then
                      SetColumnValue(Columns.DataNotaAntiga, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' Index 17 is the first of the Nova module columns, which mirror indexes 14 to 16.
		  ''' </summary>
		  <XmlAttribute("Fk_LinhaMatriculaModuloNova")> _
		  Public Property Fk_LinhaMatriculaModuloNova() As Integer
			  Get
				  Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloNova)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Integer)
				  SetColumnValue(Columns.Fk_LinhaMatriculaModuloNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property Fk_LinhaMatriculaModuloNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModuloNova)
				  If (Not value) Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaModuloNova, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.Fk_LinhaMatriculaModuloNova, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' NotaNova, at index 18, uses the same Double handling as NotaAntiga.
		  ''' </summary>
		  <XmlAttribute("NotaNova")> _
		  Public Property NotaNova() As Double
			  Get
				  Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NotaNova)
				  Return If(result Is Nothing, 0, result)
			  End Get
			  Set(ByVal value As Double)
				  SetColumnValue(Columns.NotaNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property NotaNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of Double))(Columns.NotaNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NotaNova)
				  If (Not value) Then
					  SetColumnValue(Columns.NotaNova, Nothing)
				  ElseIf value And cval Is Nothing Then
					  SetColumnValue(Columns.NotaNova, 0)
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' DataNotaNova, index 19, is the last mirrored column before the audit block.
		  ''' </summary>
		  <XmlAttribute("DataNotaNova")> _
		  Public Property DataNotaNova() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaNova)
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.DataNotaNova, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property DataNotaNovaHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaNova) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaNova)
				  If (Not value) Then
					  SetColumnValue(Columns.DataNotaNova, Nothing)
				  ElseIf value And cval Is Nothing Then
                      SetColumnValue(Columns.DataNotaNova, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' The audit columns are ordinary properties in this class. Nothing here fills them in,
		  ''' so Save receives whatever a caller has assigned.
		  ''' </summary>
		  <XmlAttribute("CreatedOn")> _
		  Public Property CreatedOn() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                  ' A NULL creation date reads as 1 January 1900. Insert and Update always pass a
                  ' date here, so NULL only arises from rows written some other way or through
                  ' CreatedOnHasValue.
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.CreatedOn, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property CreatedOnHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				  If (Not value) Then
					  SetColumnValue(Columns.CreatedOn, Nothing)
				  ElseIf value And cval Is Nothing Then
                      ' Setting True on a NULL CreatedOn writes 1 January 1900, not the current
                      ' time.
                      SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' CreatedBy has no HasValue companion. The user name that Insert and Update pass to Save
		  ''' is a separate argument, not this property.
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

		  ''' <summary>
		  ''' ModifiedOn, at index 22, follows the same DateTime pattern as CreatedOn.
		  ''' </summary>
		  <XmlAttribute("ModifiedOn")> _
		  Public Property ModifiedOn() As DateTime
			  Get
				  Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                  Return If(result Is Nothing, New DateTime(1900, 1, 1), result)
			  End Get
			  Set(ByVal value As DateTime)
				  SetColumnValue(Columns.ModifiedOn, value)
			  End Set
		  End Property

		  <XmlIgnore()> _
		  Public Property ModifiedOnHasValue() As Boolean
			  Get
				  Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing, False, True)
			  End Get
			  Set(ByVal value As Boolean)
				  Dim cval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				  If (Not value) Then
					  SetColumnValue(Columns.ModifiedOn, Nothing)
				  ElseIf value And cval Is Nothing Then
                      SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				  End If
			  End Set
		  End Property

		  ''' <summary>
		  ''' ModifiedBy, index 23 and the last column, is read and written like CreatedBy.
		  ''' </summary>
		  <XmlAttribute("ModifiedBy")> _
		  Public Property ModifiedBy() As String
			  Get
				  Return GetColumnValue(Of String)(Columns.ModifiedBy)
			  End Get
			  Set(ByVal value As String)
				  SetColumnValue(Columns.ModifiedBy, value)
			  End Set
		  End Property

		#End Region

		#Region "Columns Struct"
		''' <summary>
		''' Callers write MatriculasRecuperadasLinhaMatricLOG.Columns.NotaNova. No instance of the
		''' structure is needed, because every column name is Shared.
		''' </summary>
		Public Structure Columns

            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member, and Shared
            ''' fields do not count. This field exists only so that the structure compiles.
            ''' </summary>
            Dim x As Integer

			 ''' <summary>
			 ''' Each value must equal the ColumnName given in GetTableSchema, because every
			 ''' property reads and writes its column by this string. The field names use "Pk_" and
			 ''' "Fk_", but the values keep the table's "PK_" and "FK_" spelling.
			 ''' </summary>
			 Shared Pk_MatriculaRecuperadaLinhaMatricLOG As String = "PK_MatriculaRecuperadaLinhaMatricLOG"
			 ''' <summary>
			 ''' In a Structure, fields declared without an access modifier are Public. That is why
			 ''' code outside the class can pass these values, for example to the column-value
			 ''' constructor.
			 ''' </summary>
			 Shared Fk_MatriculaRecuperadaLOG As String = "FK_MatriculaRecuperadaLOG"
			 Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
			 Shared Disciplina As String = "Disciplina"
			 Shared Fk_LinhaMatriculaAntiga As String = "FK_LinhaMatriculaAntiga"
			 Shared Fk_SituacaoAntiga As String = "FK_SituacaoAntiga"
			 Shared DataSituacaoAntiga As String = "DataSituacaoAntiga"
			 Shared ClassificacaoAntiga As String = "ClassificacaoAntiga"
			 Shared Fk_LinhaMatriculaNova As String = "FK_LinhaMatriculaNova"
			 Shared Fk_SituacaoNova As String = "FK_SituacaoNova"
			 Shared DataSituacaoNova As String = "DataSituacaoNova"
			 Shared ClassificacaoNova As String = "ClassificacaoNova"
			 Shared Fk_ModuloCurricular As String = "FK_ModuloCurricular"
			 Shared NomeModulo As String = "NomeModulo"
			 Shared Fk_LinhaMatriculaModuloAntiga As String = "FK_LinhaMatriculaModuloAntiga"
			 Shared NotaAntiga As String = "NotaAntiga"
			 Shared DataNotaAntiga As String = "DataNotaAntiga"
			 Shared Fk_LinhaMatriculaModuloNova As String = "FK_LinhaMatriculaModuloNova"
			 Shared NotaNova As String = "NotaNova"
			 Shared DataNotaNova As String = "DataNotaNova"
			 Shared CreatedOn As String = "CreatedOn"
			 Shared CreatedBy As String = "CreatedBy"
			 Shared ModifiedOn As String = "ModifiedOn"
			 ''' <summary>
			 ''' ModifiedBy comes last here and was also added last in GetTableSchema. The
			 ''' properties look columns up by this string, not by position, so only the column
			 ''' accessors depend on order.
			 ''' </summary>
			 Shared ModifiedBy As String = "ModifiedBy"

		End Structure

		#End Region

        #Region "Shared Query Methods"

        ''' <summary>
        ''' The 23 parameters follow the schema order from index 1 to index 23, leaving out the key.
        ''' Insert is a Sub, so the caller never receives the key the database assigns.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_MatriculaRecuperadaLOG As Integer, ByVal varFk_MatrizCurricular As Integer, ByVal varDisciplina As String, ByVal varFk_LinhaMatriculaAntiga As Integer, ByVal varFk_SituacaoAntiga As Integer, ByVal varDataSituacaoAntiga As DateTime, ByVal varClassificacaoAntiga As Double, ByVal varFk_LinhaMatriculaNova As Integer, ByVal varFk_SituacaoNova As Integer, ByVal varDataSituacaoNova As DateTime, ByVal varClassificacaoNova As Double, ByVal varFk_ModuloCurricular As Integer, ByVal varNomeModulo As String, ByVal varFk_LinhaMatriculaModuloAntiga As Integer, ByVal varNotaAntiga As Double, ByVal varDataNotaAntiga As DateTime, ByVal varFk_LinhaMatriculaModuloNova As Integer, ByVal varNotaNova As Double, ByVal varDataNotaNova As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor marks the record new, so the Save below inserts a row
            ' and the database assigns the key.
            Dim item As New MatriculasRecuperadasLinhaMatricLOG()

            ' The typed setters take non-nullable values, so Insert cannot leave a numeric or date
            ' column NULL. A caller with no value stores 0, or whatever date it passes. Only the
            ' string arguments can be Nothing.
            item.Fk_MatriculaRecuperadaLOG = varFk_MatriculaRecuperadaLOG

            item.Fk_MatrizCurricular = varFk_MatrizCurricular

            ' A Nothing argument is written as Nothing, the value the HasValue setters use for
            ' NULL. NomeModulo, CreatedBy and ModifiedBy behave the same way below.
            item.Disciplina = varDisciplina

            item.Fk_LinhaMatriculaAntiga = varFk_LinhaMatriculaAntiga

            item.Fk_SituacaoAntiga = varFk_SituacaoAntiga

            ' A caller passing Nothing for a DateTime parameter in Visual Basic gets
            ' DateTime.MinValue, so a date is stored rather than NULL.
            item.DataSituacaoAntiga = varDataSituacaoAntiga

            item.ClassificacaoAntiga = varClassificacaoAntiga

            item.Fk_LinhaMatriculaNova = varFk_LinhaMatriculaNova

            item.Fk_SituacaoNova = varFk_SituacaoNova

            item.DataSituacaoNova = varDataSituacaoNova

            item.ClassificacaoNova = varClassificacaoNova

            item.Fk_ModuloCurricular = varFk_ModuloCurricular

            item.NomeModulo = varNomeModulo

            item.Fk_LinhaMatriculaModuloAntiga = varFk_LinhaMatriculaModuloAntiga

            item.NotaAntiga = varNotaAntiga

            item.DataNotaAntiga = varDataNotaAntiga

            item.Fk_LinhaMatriculaModuloNova = varFk_LinhaMatriculaModuloNova

            item.NotaNova = varNotaNova

            item.DataNotaNova = varDataNotaNova

            ' CreatedOn comes from the caller; Insert does not take the current time itself.
            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Outside an ASP.NET request HttpContext.Current is Nothing. In that case the name of
            ' the thread's current principal is passed to Save instead.
            If (System.Web.HttpContext.Current IsNot Nothing) Then
                ' The name given to Save comes from the request identity. Insert does not use
                ' varCreatedBy or varModifiedBy for this argument.
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Every column is assigned, so this method cannot do a partial update. A caller changing
        ''' one field must pass the current values of all the others, or they are overwritten.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_MatriculaRecuperadaLinhaMatricLOG As Integer, ByVal varFk_MatriculaRecuperadaLOG As Integer, ByVal varFk_MatrizCurricular As Integer, ByVal varDisciplina As String, ByVal varFk_LinhaMatriculaAntiga As Integer, ByVal varFk_SituacaoAntiga As Integer, ByVal varDataSituacaoAntiga As DateTime, ByVal varClassificacaoAntiga As Double, ByVal varFk_LinhaMatriculaNova As Integer, ByVal varFk_SituacaoNova As Integer, ByVal varDataSituacaoNova As DateTime, ByVal varClassificacaoNova As Double, ByVal varFk_ModuloCurricular As Integer, ByVal varNomeModulo As String, ByVal varFk_LinhaMatriculaModuloAntiga As Integer, ByVal varNotaAntiga As Double, ByVal varDataNotaAntiga As DateTime, ByVal varFk_LinhaMatriculaModuloNova As Integer, ByVal varNotaNova As Double, ByVal varDataNotaNova As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' This starts from a new record with defaults. Every column, key included, is then
            ' overwritten from the arguments.
            Dim item As New MatriculasRecuperadasLinhaMatricLOG()

            ' The key chooses which row is updated. Insert never sets it, because the database
            ' assigns it as an auto-increment value.
            item.Pk_MatriculaRecuperadaLinhaMatricLOG = varPk_MatriculaRecuperadaLinhaMatricLOG

            ' This overwrites the column without condition. Passing 0 stores 0; it neither keeps
            ' the old value nor stores NULL.
            item.Fk_MatriculaRecuperadaLOG = varFk_MatriculaRecuperadaLOG

            item.Fk_MatrizCurricular = varFk_MatrizCurricular

            item.Disciplina = varDisciplina

            item.Fk_LinhaMatriculaAntiga = varFk_LinhaMatriculaAntiga

            item.Fk_SituacaoAntiga = varFk_SituacaoAntiga

            item.DataSituacaoAntiga = varDataSituacaoAntiga

            item.ClassificacaoAntiga = varClassificacaoAntiga

            item.Fk_LinhaMatriculaNova = varFk_LinhaMatriculaNova

            item.Fk_SituacaoNova = varFk_SituacaoNova

            item.DataSituacaoNova = varDataSituacaoNova

            item.ClassificacaoNova = varClassificacaoNova

            item.Fk_ModuloCurricular = varFk_ModuloCurricular

            item.NomeModulo = varNomeModulo

            item.Fk_LinhaMatriculaModuloAntiga = varFk_LinhaMatriculaModuloAntiga

            item.NotaAntiga = varNotaAntiga

            item.DataNotaAntiga = varDataNotaAntiga

            item.Fk_LinhaMatriculaModuloNova = varFk_LinhaMatriculaModuloNova

            item.NotaNova = varNotaNova

            item.DataNotaNova = varDataNotaNova

            ' To keep the original creation date, a caller has to read it first, for example New
            ' MatriculasRecuperadasLinhaMatricLOG(key).CreatedOn, and pass it back here.
            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Marking the record as not new makes Save treat it as the existing row with the key
            ' set above. Nothing is read from the database first, so every column takes the value
            ' passed in here, including CreatedOn and CreatedBy.
            item.IsNew = False
            ' This uses the same choice of user name as Insert: the request user when there is an
            ' HTTP context, otherwise the thread principal.
            If (System.Web.HttpContext.Current IsNot Nothing) Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        #End Region

        #Region "Table Column Accessor"

        Public Shared ReadOnly Property Pk_MatriculaRecuperadaLinhaMatricLOGColumn() As TableSchema.TableColumn
            Get
                ' Each index must match the order of the schema.Columns.Add calls in
                ' GetTableSchema. The primary key is added first and so is index 0; ModifiedBy is
                ' added last and so is index 23. Adding or moving a column there shifts every
                ' accessor from that point on.
                Return Schema.Columns(0)
            End Get
        End Property

        ''' <summary>
        ''' Each accessor returns the TableColumn object, with its type, length and flags, not the
        ''' column-name string that Columns.Fk_MatriculaRecuperadaLOG holds.
        ''' </summary>
        Public Shared ReadOnly Property Fk_MatriculaRecuperadaLOGColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DisciplinaColumn() As TableSchema.TableColumn
            Get
                ' DisciplinaColumn, at index 3, carries MaxLength 255, so code can read the limit
                ' here instead of repeating the number.
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaAntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SituacaoAntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property DataSituacaoAntigaColumn() As TableSchema.TableColumn
            Get
                ' Index 6 is the first DateTime column; its DataType is DbType.DateTime.
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ClassificacaoAntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaNovaColumn() As TableSchema.TableColumn
            Get
                ' Index 8 starts the Nova group, four places after FK_LinhaMatriculaAntiga at
                ' index 4.
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SituacaoNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property DataSituacaoNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property ClassificacaoNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ModuloCurricularColumn() As TableSchema.TableColumn
            Get
                ' Index 12 is FK_ModuloCurricular, the first column after the two four-column
                ' groups.
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property NomeModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaModuloAntigaColumn() As TableSchema.TableColumn
            Get
                ' Index 14 starts the Antiga module columns; index 17 begins their Nova mirror.
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property NotaAntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property DataNotaAntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaModuloNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property NotaNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

        Public Shared ReadOnly Property DataNotaNovaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 20 is CreatedOn, the first of the four audit columns.
                Return Schema.Columns(20)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                ' Index 23 is the last valid position. The schema holds 24 columns, so
                ' Schema.Columns(24) would be past the end.
                Return Schema.Columns(23)
            End Get
        End Property

        #End Region
	End Class
End Namespace
