Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the M_Matricula table.
	''' </summary>
	<Serializable()> _
	Public Class Matricula
        Inherits ActiveRecord(Of Matricula)

#Region ".ctors and Default Settings"
		
		''' <summary>
		''' The parameterless constructor gives an empty record meant for insertion: schema ready,
		''' defaults applied through InitSetDefaults, then flagged new. Insert and Update both start
		''' from this constructor. Insert then assigns every property except Pk_Matricula, and
		''' Update assigns every property, so whatever SetDefaults put in place is replaced by the
		''' caller's arguments before Save runs.
		''' </summary>
		Public Sub New()
			' Every constructor prepares the schema first, before any column value is set, loaded
			' or marked.
			SetSQLProps()
            ' Because this call comes after SetSQLProps, BaseSchema is already assigned when the
            ' defaults routine runs, whether this constructor built the schema or found it ready
            ' from an earlier object.
            InitSetDefaults()
			' Marking new is the last step, so the record leaves the constructor flagged for
			' insert. Update relies on that flag being the only thing it must undo, and it does so
			' with IsNew = False just before saving.
			MarkNew()
        End Sub

		''' <summary>
		''' With True, ForceDefaults runs in place of the SetDefaults used by New(). With False,
		''' neither defaults routine runs. Either way the record is marked new, so Save inserts it.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			' Same first step as the other three constructors. After it, BaseSchema is set and the
			' "SubSonicProvider" provider has the M_Matricula table registered.
			SetSQLProps()
			' The flag chooses between ForceDefaults and no defaults routine at all.
			' InitSetDefaults is never called on either path, which is the difference from New().
			If useDatabaseDefaults Then
				' Reached only when the caller passed True. This is the only place in this class
				' that calls ForceDefaults.
				ForceDefaults()
			End If
			' Runs whatever the flag was, so a Save on this object inserts a new row, and the
			' database supplies PK_Matricula because that column is AutoIncrement.
			MarkNew()
		End Sub
		
		''' <summary>
		''' Gives the constructors one place to apply SetDefaults.
		''' </summary>
		Private Sub InitSetDefaults()
            ' SetDefaults is inherited from ActiveRecord. This private wrapper is called from
            ' three constructors: New(), New(keyID) and New(columnName, columnValue).
            SetDefaults()
		End Sub
	
		''' <summary>
		''' Loads the row whose primary key equals keyID. This constructor does not mark the record
		''' new, so its state comes from the load.
		''' </summary>
		Public Sub New(keyID As Object)
			' The shared schema must exist before LoadByKey runs, because it is the schema that
			' marks PK_Matricula as the one column with IsPrimaryKey = True.
			SetSQLProps()
			' Defaults go in before the load, so for every column the load fills, the loaded value
			' replaces the default.
			InitSetDefaults()
			' keyID is compared with PK_Matricula, an Int32 column, so an integer is the natural
			' argument. For example, New Matricula(42) asks for the row whose PK_Matricula is 42.
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by matching columnName against columnValue. columnName is a database column name,
		''' such as a value from the Columns structure.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
            ' Same schema and defaults steps as New(keyID); only the kind of load differs.
            SetSQLProps()
            InitSetDefaults()
			' columnName must use the database spelling, for example Columns.Fk_Aluno, which holds
			' "FK_Aluno". New Matricula(Columns.Fk_Aluno, 17) matches on FK_Aluno = 17. That
			' column is not a key, so more than one row can satisfy the match.
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' It is Shared so that both the constructors and the Shared Schema property can call it.
		''' It only forwards to GetTableSchema, whose IsSchemaInitialized check keeps repeated calls
		''' from rebuilding anything.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
#End Region
		
#Region "Schema and Query Accessor"
		''' <summary>
		''' BaseSchema is shared by every Matricula, not held per instance. CreateQuery and each of
		''' the *Column accessors reach the table description through this property.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' Shared members such as CreateQuery and the column accessors can run before any
				' instance exists. The schema is therefore built on first use here as well as in
				' the constructors.
				If BaseSchema Is Nothing Then
					' Taken only while no schema has been assigned, for example when a query or
					' column accessor is used before any Matricula has been constructed.
					SetSQLProps()
				End If
				' Every caller receives the same shared TableSchema.Table reference. A change made
				' through one caller is therefore visible to all records and queries of this
				' class.
				Return BaseSchema
			End Get
		End Property
		
		''' <summary>
		''' Builds the description of M_Matricula in three stages: a table object tied to the
		''' "SubSonicProvider" provider, then 54 column definitions added in a fixed order, then
		''' assignment to BaseSchema and registration with that provider. The *Column accessors
		''' index by the order of the Add calls. The ColumnName strings must equal the values in the
		''' Columns structure, because every property getter and setter looks its column up by that
		''' string.
		''' </summary>
		Private Shared Sub GetTableSchema() 
			' The schema is built only while IsSchemaInitialized is false. Constructing many
			' records therefore does not rebuild the column list each time.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As New TableSchema.Table("M_Matricula", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' Starts from an empty collection, so the first Add below lands at index 0, as
				' Pk_MatriculaColumn expects.
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns
				
				Dim colvarPkMatricula As New TableSchema.TableColumn(schemaTable)
				' Index 0. The database name is spelled "PK_Matricula", both here and in
				' Columns.Pk_Matricula, while the property and its XML attribute use
				' "Pk_Matricula".
				colvarPkMatricula.ColumnName = "PK_Matricula"
				colvarPkMatricula.DataType = DbType.Int32
				' MaxLength is 0 for every non-string column in this method (Int32, Boolean,
				' Double and DateTime). Only the AnsiString columns carry a real length.
				colvarPkMatricula.MaxLength = 0
				' The database generates this key, and IsPrimaryKey makes it the column that keyed
				' loads and updates use.
				colvarPkMatricula.AutoIncrement = true
				' One of just two NOT NULL columns in the table; CreatedOn is the other. That is
				' why the Pk_Matricula getter reads through GetColumnValue(Of Integer) with no
				' NULL fallback.
				colvarPkMatricula.IsNullable = false
				colvarPkMatricula.IsPrimaryKey = true
				' No column in this schema is flagged as a foreign key, the FK_ columns included.
				' Related rows are therefore reached by explicit queries, as LinhaMatriculaRecords
				' does with a Where on Fk_Matricula.
				colvarPkMatricula.IsForeignKey = false
				' IsReadOnly is False for every column, this generated key included. That lets
				' Update assign Pk_Matricula on a fresh object to target an existing row.
				colvarPkMatricula.IsReadOnly = false
				schemaTable.Columns.Add(colvarPkMatricula)
				
				' Index 1, a nullable Int32. The Fk_Aluno property reads NULL as 0, and
				' Fk_AlunoHasValue is the only way to tell NULL from a stored 0.
				Dim colvarFkAluno As New TableSchema.TableColumn(schemaTable)
				colvarFkAluno.ColumnName = "FK_Aluno"
				colvarFkAluno.DataType = DbType.Int32
				colvarFkAluno.MaxLength = 0
				colvarFkAluno.AutoIncrement = false
				colvarFkAluno.IsNullable = true
				colvarFkAluno.IsPrimaryKey = false
				colvarFkAluno.IsForeignKey = false
				colvarFkAluno.IsReadOnly = false
				schemaTable.Columns.Add(colvarFkAluno)
				
				' Index 2, a nullable Int32 behind NumeroOrdemTurma, with the same NULL-as-0
				' reading as Fk_Aluno.
				Dim colvarNumeroOrdemTurma As New TableSchema.TableColumn(schemaTable)
				colvarNumeroOrdemTurma.ColumnName = "NumeroOrdemTurma"
				colvarNumeroOrdemTurma.DataType = DbType.Int32
				colvarNumeroOrdemTurma.MaxLength = 0
				colvarNumeroOrdemTurma.AutoIncrement = false
				colvarNumeroOrdemTurma.IsNullable = true
				colvarNumeroOrdemTurma.IsPrimaryKey = false
				colvarNumeroOrdemTurma.IsForeignKey = false
				colvarNumeroOrdemTurma.IsReadOnly = false
				schemaTable.Columns.Add(colvarNumeroOrdemTurma)
				
				' Index 3. Declared Int32, so EncarregadoEducacao holds a number rather than text,
				' and NULL reads as 0.
				Dim colvarEncarregadoEducacao As New TableSchema.TableColumn(schemaTable)
				colvarEncarregadoEducacao.ColumnName = "EncarregadoEducacao"
				colvarEncarregadoEducacao.DataType = DbType.Int32
				colvarEncarregadoEducacao.MaxLength = 0
				colvarEncarregadoEducacao.AutoIncrement = false
				colvarEncarregadoEducacao.IsNullable = true
				colvarEncarregadoEducacao.IsPrimaryKey = false
				colvarEncarregadoEducacao.IsForeignKey = false
				colvarEncarregadoEducacao.IsReadOnly = false
				schemaTable.Columns.Add(colvarEncarregadoEducacao)
				
				' Index 4, the first of eleven AnsiString columns. Like every string property
				' here, Observacoes returns Nothing for a NULL column rather than a fallback.
				Dim colvarObservacoes As New TableSchema.TableColumn(schemaTable)
				colvarObservacoes.ColumnName = "Observacoes"
				' AnsiString is DbType's variable-length non-Unicode text type. All eleven string
				' columns of this table use it rather than DbType.String.
				colvarObservacoes.DataType = DbType.AnsiString
				' 2147483647 is Int32.MaxValue, used here as the length of a text column that has
				' no fixed limit.
				colvarObservacoes.MaxLength = 2147483647
				colvarObservacoes.AutoIncrement = false
				colvarObservacoes.IsNullable = true
				colvarObservacoes.IsPrimaryKey = false
				colvarObservacoes.IsForeignKey = false
				colvarObservacoes.IsReadOnly = false
				schemaTable.Columns.Add(colvarObservacoes)
				
				' Index 5, the first nullable Boolean column. In SQL Server, DbType.Boolean
				' corresponds to a bit column, and the AutorizaSairLivre getter turns NULL into
				' False.
				Dim colvarAutorizaSairLivre As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairLivre.ColumnName = "AutorizaSairLivre"
				colvarAutorizaSairLivre.DataType = DbType.Boolean
				colvarAutorizaSairLivre.MaxLength = 0
				colvarAutorizaSairLivre.AutoIncrement = false
				colvarAutorizaSairLivre.IsNullable = true
				colvarAutorizaSairLivre.IsPrimaryKey = false
				colvarAutorizaSairLivre.IsForeignKey = false
				colvarAutorizaSairLivre.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairLivre)
				
				' Index 6, a nullable Boolean read by AutorizaSairAlmoco; NULL reads as False and
				' only AutorizaSairAlmocoHasValue shows it.
				Dim colvarAutorizaSairAlmoco As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairAlmoco.ColumnName = "AutorizaSairAlmoco"
				colvarAutorizaSairAlmoco.DataType = DbType.Boolean
				colvarAutorizaSairAlmoco.MaxLength = 0
				colvarAutorizaSairAlmoco.AutoIncrement = false
				colvarAutorizaSairAlmoco.IsNullable = true
				colvarAutorizaSairAlmoco.IsPrimaryKey = false
				colvarAutorizaSairAlmoco.IsForeignKey = false
				colvarAutorizaSairAlmoco.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairAlmoco)
				
				' Index 7, a nullable Boolean behind AutorizaSairTempo, with the same
				' NULL-as-False rule.
				Dim colvarAutorizaSairTempo As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairTempo.ColumnName = "AutorizaSairTempo"
				colvarAutorizaSairTempo.DataType = DbType.Boolean
				colvarAutorizaSairTempo.MaxLength = 0
				colvarAutorizaSairTempo.AutoIncrement = false
				colvarAutorizaSairTempo.IsNullable = true
				colvarAutorizaSairTempo.IsPrimaryKey = false
				colvarAutorizaSairTempo.IsForeignKey = false
				colvarAutorizaSairTempo.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairTempo)
				
				' Index 8, a nullable Boolean behind TrabalhadorEstudante.
				Dim colvarTrabalhadorEstudante As New TableSchema.TableColumn(schemaTable)
				colvarTrabalhadorEstudante.ColumnName = "TrabalhadorEstudante"
				colvarTrabalhadorEstudante.DataType = DbType.Boolean
				colvarTrabalhadorEstudante.MaxLength = 0
				colvarTrabalhadorEstudante.AutoIncrement = false
				colvarTrabalhadorEstudante.IsNullable = true
				colvarTrabalhadorEstudante.IsPrimaryKey = false
				colvarTrabalhadorEstudante.IsForeignKey = false
				colvarTrabalhadorEstudante.IsReadOnly = false
				schemaTable.Columns.Add(colvarTrabalhadorEstudante)
				
				' Index 9, AnsiString with MaxLength 50. The EscalaoAse setter does no length
				' check, so this declaration is the only place in this class where the limit
				' appears.
				Dim colvarEscalaoAse As New TableSchema.TableColumn(schemaTable)
				colvarEscalaoAse.ColumnName = "EscalaoAse"
				colvarEscalaoAse.DataType = DbType.AnsiString
				colvarEscalaoAse.MaxLength = 50
				colvarEscalaoAse.AutoIncrement = false
				colvarEscalaoAse.IsNullable = true
				colvarEscalaoAse.IsPrimaryKey = false
				colvarEscalaoAse.IsForeignKey = false
				colvarEscalaoAse.IsReadOnly = false
				schemaTable.Columns.Add(colvarEscalaoAse)
				
				' Index 10, a nullable Boolean behind UsaTransporte.
				Dim colvarUsaTransporte As New TableSchema.TableColumn(schemaTable)
				colvarUsaTransporte.ColumnName = "UsaTransporte"
				colvarUsaTransporte.DataType = DbType.Boolean
				colvarUsaTransporte.MaxLength = 0
				colvarUsaTransporte.AutoIncrement = false
				colvarUsaTransporte.IsNullable = true
				colvarUsaTransporte.IsPrimaryKey = false
				colvarUsaTransporte.IsForeignKey = false
				colvarUsaTransporte.IsReadOnly = false
				schemaTable.Columns.Add(colvarUsaTransporte)
				
				' Index 11, a nullable Int32. It is spelled "FK_ContratoME" in the database and in
				' Columns.Fk_ContratoME, and "Fk_ContratoME" in the property and its XML
				' attribute.
				Dim colvarFkContratoME As New TableSchema.TableColumn(schemaTable)
				colvarFkContratoME.ColumnName = "FK_ContratoME"
				colvarFkContratoME.DataType = DbType.Int32
				colvarFkContratoME.MaxLength = 0
				colvarFkContratoME.AutoIncrement = false
				colvarFkContratoME.IsNullable = true
				colvarFkContratoME.IsPrimaryKey = false
				colvarFkContratoME.IsForeignKey = false
				colvarFkContratoME.IsReadOnly = false
				schemaTable.Columns.Add(colvarFkContratoME)
				
				' Index 12, a nullable Int32 behind Zona. The getter reads NULL as 0, so a stored
				' 0 is indistinguishable without ZonaHasValue.
				Dim colvarZona As New TableSchema.TableColumn(schemaTable)
				colvarZona.ColumnName = "Zona"
				colvarZona.DataType = DbType.Int32
				colvarZona.MaxLength = 0
				colvarZona.AutoIncrement = false
				colvarZona.IsNullable = true
				colvarZona.IsPrimaryKey = false
				colvarZona.IsForeignKey = false
				colvarZona.IsReadOnly = false
				schemaTable.Columns.Add(colvarZona)
				
				' Index 13, a nullable Boolean behind TemComputador.
				Dim colvarTemComputador As New TableSchema.TableColumn(schemaTable)
				colvarTemComputador.ColumnName = "TemComputador"
				colvarTemComputador.DataType = DbType.Boolean
				colvarTemComputador.MaxLength = 0
				colvarTemComputador.AutoIncrement = false
				colvarTemComputador.IsNullable = true
				colvarTemComputador.IsPrimaryKey = false
				colvarTemComputador.IsForeignKey = false
				colvarTemComputador.IsReadOnly = false
				schemaTable.Columns.Add(colvarTemComputador)
				
				' Index 14, a nullable Boolean behind TemInternet.
				Dim colvarTemInternet As New TableSchema.TableColumn(schemaTable)
				colvarTemInternet.ColumnName = "TemInternet"
				colvarTemInternet.DataType = DbType.Boolean
				colvarTemInternet.MaxLength = 0
				colvarTemInternet.AutoIncrement = false
				colvarTemInternet.IsNullable = true
				colvarTemInternet.IsPrimaryKey = false
				colvarTemInternet.IsForeignKey = false
				colvarTemInternet.IsReadOnly = false
				schemaTable.Columns.Add(colvarTemInternet)
				
				' Index 15. DbType.Double is a 64-bit binary floating-point type, so HorasApoio
				' holds values such as 1.5 exactly, while values such as 0.1 are stored as the
				' nearest binary fraction.
				Dim colvarHorasApoio As New TableSchema.TableColumn(schemaTable)
				colvarHorasApoio.ColumnName = "HorasApoio"
				colvarHorasApoio.DataType = DbType.Double
				colvarHorasApoio.MaxLength = 0
				colvarHorasApoio.AutoIncrement = false
				colvarHorasApoio.IsNullable = true
				colvarHorasApoio.IsPrimaryKey = false
				colvarHorasApoio.IsForeignKey = false
				colvarHorasApoio.IsReadOnly = false
				schemaTable.Columns.Add(colvarHorasApoio)
				
				' Index 16, a nullable Boolean behind AbandonouApoio.
				Dim colvarAbandonouApoio As New TableSchema.TableColumn(schemaTable)
				colvarAbandonouApoio.ColumnName = "AbandonouApoio"
				colvarAbandonouApoio.DataType = DbType.Boolean
				colvarAbandonouApoio.MaxLength = 0
				colvarAbandonouApoio.AutoIncrement = false
				colvarAbandonouApoio.IsNullable = true
				colvarAbandonouApoio.IsPrimaryKey = false
				colvarAbandonouApoio.IsForeignKey = false
				colvarAbandonouApoio.IsReadOnly = false
				schemaTable.Columns.Add(colvarAbandonouApoio)
				
				' Index 17, a nullable Boolean behind ActividadeOrientacao.
				Dim colvarActividadeOrientacao As New TableSchema.TableColumn(schemaTable)
				colvarActividadeOrientacao.ColumnName = "ActividadeOrientacao"
				colvarActividadeOrientacao.DataType = DbType.Boolean
				colvarActividadeOrientacao.MaxLength = 0
				colvarActividadeOrientacao.AutoIncrement = false
				colvarActividadeOrientacao.IsNullable = true
				colvarActividadeOrientacao.IsPrimaryKey = false
				colvarActividadeOrientacao.IsForeignKey = false
				colvarActividadeOrientacao.IsReadOnly = false
				schemaTable.Columns.Add(colvarActividadeOrientacao)
				
				' Index 18, a nullable Double behind HorasActividade; NULL reads as 0.0.
				Dim colvarHorasActividade As New TableSchema.TableColumn(schemaTable)
				colvarHorasActividade.ColumnName = "HorasActividade"
				colvarHorasActividade.DataType = DbType.Double
				colvarHorasActividade.MaxLength = 0
				colvarHorasActividade.AutoIncrement = false
				colvarHorasActividade.IsNullable = true
				colvarHorasActividade.IsPrimaryKey = false
				colvarHorasActividade.IsForeignKey = false
				colvarHorasActividade.IsReadOnly = false
				schemaTable.Columns.Add(colvarHorasActividade)
				
				' Index 19. Together with PK_Matricula it is one of the only two NOT NULL columns,
				' so the CreatedOn getter uses GetColumnValue(Of Date) with no sentinel fallback.
				Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = false
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				' getdate() is SQL Server's current date and time, which the database fills in
				' when an insert supplies no value. The column is NOT NULL, so a saved row always
				' has a value here.
				colvarCreatedOn.DefaultSetting = "(getdate())"
				schemaTable.Columns.Add(colvarCreatedOn)
				
				' Index 20, AnsiString with MaxLength 50. Insert and Update set it only from their
				' varCreatedBy argument, and nothing in this class fills it from the identity name
				' passed to Save.
				Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
				schemaTable.Columns.Add(colvarCreatedBy)
				
				' Index 21, a nullable DateTime. It is one of only two columns here with a
				' DefaultSetting, the other being CreatedOn.
				Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
				' Same database default as CreatedOn, but this column may be NULL.
				colvarModifiedOn.DefaultSetting = "(getdate())"
				schemaTable.Columns.Add(colvarModifiedOn)
				
				' Index 22, AnsiString with MaxLength 50, written by Insert and Update from
				' varModifiedBy.
				Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				schemaTable.Columns.Add(colvarModifiedBy)
				
				' Index 23, a nullable DateTime behind DataInicioContrato, which reads NULL as the
				' same fixed sentinel as ModifiedOn.
				Dim colvarDataInicioContrato As New TableSchema.TableColumn(schemaTable)
				colvarDataInicioContrato.ColumnName = "DataInicioContrato"
				colvarDataInicioContrato.DataType = DbType.DateTime
				colvarDataInicioContrato.MaxLength = 0
				colvarDataInicioContrato.AutoIncrement = false
				colvarDataInicioContrato.IsNullable = true
				colvarDataInicioContrato.IsPrimaryKey = false
				colvarDataInicioContrato.IsForeignKey = false
				colvarDataInicioContrato.IsReadOnly = false
				schemaTable.Columns.Add(colvarDataInicioContrato)
				
				' Index 24, AnsiString with MaxLength 50 behind EscalaoEIniciativas.
				Dim colvarEscalaoEIniciativas As New TableSchema.TableColumn(schemaTable)
				colvarEscalaoEIniciativas.ColumnName = "EscalaoEIniciativas"
				colvarEscalaoEIniciativas.DataType = DbType.AnsiString
				colvarEscalaoEIniciativas.MaxLength = 50
				colvarEscalaoEIniciativas.AutoIncrement = false
				colvarEscalaoEIniciativas.IsNullable = true
				colvarEscalaoEIniciativas.IsPrimaryKey = false
				colvarEscalaoEIniciativas.IsForeignKey = false
				colvarEscalaoEIniciativas.IsReadOnly = false
				schemaTable.Columns.Add(colvarEscalaoEIniciativas)
				
				' Index 25, a nullable Int32. The database name "IDRegime_Patrocinio" and the
				' property name match exactly, underscore included.
				Dim colvarIDRegimePatrocinio As New TableSchema.TableColumn(schemaTable)
				colvarIDRegimePatrocinio.ColumnName = "IDRegime_Patrocinio"
				colvarIDRegimePatrocinio.DataType = DbType.Int32
				colvarIDRegimePatrocinio.MaxLength = 0
				colvarIDRegimePatrocinio.AutoIncrement = false
				colvarIDRegimePatrocinio.IsNullable = true
				colvarIDRegimePatrocinio.IsPrimaryKey = false
				colvarIDRegimePatrocinio.IsForeignKey = false
				colvarIDRegimePatrocinio.IsReadOnly = false
				schemaTable.Columns.Add(colvarIDRegimePatrocinio)
				
				' Index 26, AnsiString with MaxLength 255. Among the string columns, only Extra
				' (8000) and Observacoes (2147483647) allow more.
				Dim colvarEscolaEnsinoRegularPatrocinio As New TableSchema.TableColumn(schemaTable)
				colvarEscolaEnsinoRegularPatrocinio.ColumnName = "EscolaEnsinoRegular_Patrocinio"
				colvarEscolaEnsinoRegularPatrocinio.DataType = DbType.AnsiString
				colvarEscolaEnsinoRegularPatrocinio.MaxLength = 255
				colvarEscolaEnsinoRegularPatrocinio.AutoIncrement = false
				colvarEscolaEnsinoRegularPatrocinio.IsNullable = true
				colvarEscolaEnsinoRegularPatrocinio.IsPrimaryKey = false
				colvarEscolaEnsinoRegularPatrocinio.IsForeignKey = false
				colvarEscolaEnsinoRegularPatrocinio.IsReadOnly = false
				schemaTable.Columns.Add(colvarEscolaEnsinoRegularPatrocinio)
				
				' Index 27, AnsiString with MaxLength 50 behind Grau_Patrocinio.
				Dim colvarGrauPatrocinio As New TableSchema.TableColumn(schemaTable)
				colvarGrauPatrocinio.ColumnName = "Grau_Patrocinio"
				colvarGrauPatrocinio.DataType = DbType.AnsiString
				colvarGrauPatrocinio.MaxLength = 50
				colvarGrauPatrocinio.AutoIncrement = false
				colvarGrauPatrocinio.IsNullable = true
				colvarGrauPatrocinio.IsPrimaryKey = false
				colvarGrauPatrocinio.IsForeignKey = false
				colvarGrauPatrocinio.IsReadOnly = false
				schemaTable.Columns.Add(colvarGrauPatrocinio)
				
				' Index 28, a nullable Double behind Capitacao_Desenvolvimento; NULL reads as 0.0.
				Dim colvarCapitacaoDesenvolvimento As New TableSchema.TableColumn(schemaTable)
				colvarCapitacaoDesenvolvimento.ColumnName = "Capitacao_Desenvolvimento"
				colvarCapitacaoDesenvolvimento.DataType = DbType.Double
				colvarCapitacaoDesenvolvimento.MaxLength = 0
				colvarCapitacaoDesenvolvimento.AutoIncrement = false
				colvarCapitacaoDesenvolvimento.IsNullable = true
				colvarCapitacaoDesenvolvimento.IsPrimaryKey = false
				colvarCapitacaoDesenvolvimento.IsForeignKey = false
				colvarCapitacaoDesenvolvimento.IsReadOnly = false
				schemaTable.Columns.Add(colvarCapitacaoDesenvolvimento)
				
				' Index 29, AnsiString with MaxLength 50 behind Encaminhamento_Cooperacao.
				Dim colvarEncaminhamentoCooperacao As New TableSchema.TableColumn(schemaTable)
				colvarEncaminhamentoCooperacao.ColumnName = "Encaminhamento_Cooperacao"
				colvarEncaminhamentoCooperacao.DataType = DbType.AnsiString
				colvarEncaminhamentoCooperacao.MaxLength = 50
				colvarEncaminhamentoCooperacao.AutoIncrement = false
				colvarEncaminhamentoCooperacao.IsNullable = true
				colvarEncaminhamentoCooperacao.IsPrimaryKey = false
				colvarEncaminhamentoCooperacao.IsForeignKey = false
				colvarEncaminhamentoCooperacao.IsReadOnly = false
				schemaTable.Columns.Add(colvarEncaminhamentoCooperacao)
				
				' Index 30, a nullable DateTime behind Inicio_Cooperacao.
				Dim colvarInicioCooperacao As New TableSchema.TableColumn(schemaTable)
				colvarInicioCooperacao.ColumnName = "Inicio_Cooperacao"
				colvarInicioCooperacao.DataType = DbType.DateTime
				colvarInicioCooperacao.MaxLength = 0
				colvarInicioCooperacao.AutoIncrement = false
				colvarInicioCooperacao.IsNullable = true
				colvarInicioCooperacao.IsPrimaryKey = false
				colvarInicioCooperacao.IsForeignKey = false
				colvarInicioCooperacao.IsReadOnly = false
				schemaTable.Columns.Add(colvarInicioCooperacao)
				
				' Index 31, a nullable DateTime behind Validade_Cooperacao.
				Dim colvarValidadeCooperacao As New TableSchema.TableColumn(schemaTable)
				colvarValidadeCooperacao.ColumnName = "Validade_Cooperacao"
				colvarValidadeCooperacao.DataType = DbType.DateTime
				colvarValidadeCooperacao.MaxLength = 0
				colvarValidadeCooperacao.AutoIncrement = false
				colvarValidadeCooperacao.IsNullable = true
				colvarValidadeCooperacao.IsPrimaryKey = false
				colvarValidadeCooperacao.IsForeignKey = false
				colvarValidadeCooperacao.IsReadOnly = false
				schemaTable.Columns.Add(colvarValidadeCooperacao)
				
				' Index 32, a nullable Int32. The digits and underscore are part of the column
				' name, and Columns.Despacho50_2005 repeats the name exactly.
				Dim colvarDespacho502005 As New TableSchema.TableColumn(schemaTable)
				colvarDespacho502005.ColumnName = "Despacho50_2005"
				colvarDespacho502005.DataType = DbType.Int32
				colvarDespacho502005.MaxLength = 0
				colvarDespacho502005.AutoIncrement = false
				colvarDespacho502005.IsNullable = true
				colvarDespacho502005.IsPrimaryKey = false
				colvarDespacho502005.IsForeignKey = false
				colvarDespacho502005.IsReadOnly = false
				schemaTable.Columns.Add(colvarDespacho502005)
				
				' Index 33, a nullable Int32 behind EscalaoAbonoFamilia.
				Dim colvarEscalaoAbonoFamilia As New TableSchema.TableColumn(schemaTable)
				colvarEscalaoAbonoFamilia.ColumnName = "EscalaoAbonoFamilia"
				colvarEscalaoAbonoFamilia.DataType = DbType.Int32
				colvarEscalaoAbonoFamilia.MaxLength = 0
				colvarEscalaoAbonoFamilia.AutoIncrement = false
				colvarEscalaoAbonoFamilia.IsNullable = true
				colvarEscalaoAbonoFamilia.IsPrimaryKey = false
				colvarEscalaoAbonoFamilia.IsForeignKey = false
				colvarEscalaoAbonoFamilia.IsReadOnly = false
				schemaTable.Columns.Add(colvarEscalaoAbonoFamilia)
				
				' Index 34, a nullable Boolean. Because MatriculaActiva reads NULL as False, code
				' that tests the property treats a NULL row the same as an inactive one.
				Dim colvarMatriculaActiva As New TableSchema.TableColumn(schemaTable)
				colvarMatriculaActiva.ColumnName = "MatriculaActiva"
				colvarMatriculaActiva.DataType = DbType.Boolean
				colvarMatriculaActiva.MaxLength = 0
				colvarMatriculaActiva.AutoIncrement = false
				colvarMatriculaActiva.IsNullable = true
				colvarMatriculaActiva.IsPrimaryKey = false
				colvarMatriculaActiva.IsForeignKey = false
				colvarMatriculaActiva.IsReadOnly = false
				schemaTable.Columns.Add(colvarMatriculaActiva)
				
				' Index 35, a nullable Boolean behind AlunoComNEE.
				Dim colvarAlunoComNEE As New TableSchema.TableColumn(schemaTable)
				colvarAlunoComNEE.ColumnName = "AlunoComNEE"
				colvarAlunoComNEE.DataType = DbType.Boolean
				colvarAlunoComNEE.MaxLength = 0
				colvarAlunoComNEE.AutoIncrement = false
				colvarAlunoComNEE.IsNullable = true
				colvarAlunoComNEE.IsPrimaryKey = false
				colvarAlunoComNEE.IsForeignKey = false
				colvarAlunoComNEE.IsReadOnly = false
				schemaTable.Columns.Add(colvarAlunoComNEE)
				
				' Index 36, a nullable DateTime behind DataMatricula.
				Dim colvarDataMatricula As New TableSchema.TableColumn(schemaTable)
				colvarDataMatricula.ColumnName = "DataMatricula"
				colvarDataMatricula.DataType = DbType.DateTime
				colvarDataMatricula.MaxLength = 0
				colvarDataMatricula.AutoIncrement = false
				colvarDataMatricula.IsNullable = true
				colvarDataMatricula.IsPrimaryKey = false
				colvarDataMatricula.IsForeignKey = false
				colvarDataMatricula.IsReadOnly = false
				schemaTable.Columns.Add(colvarDataMatricula)
				
				' Index 37, a nullable Boolean behind RepresentantePais.
				Dim colvarRepresentantePais As New TableSchema.TableColumn(schemaTable)
				colvarRepresentantePais.ColumnName = "RepresentantePais"
				colvarRepresentantePais.DataType = DbType.Boolean
				colvarRepresentantePais.MaxLength = 0
				colvarRepresentantePais.AutoIncrement = false
				colvarRepresentantePais.IsNullable = true
				colvarRepresentantePais.IsPrimaryKey = false
				colvarRepresentantePais.IsForeignKey = false
				colvarRepresentantePais.IsReadOnly = false
				schemaTable.Columns.Add(colvarRepresentantePais)
				
				' Index 38, a nullable Boolean behind DelegadoTurma.
				Dim colvarDelegadoTurma As New TableSchema.TableColumn(schemaTable)
				colvarDelegadoTurma.ColumnName = "DelegadoTurma"
				colvarDelegadoTurma.DataType = DbType.Boolean
				colvarDelegadoTurma.MaxLength = 0
				colvarDelegadoTurma.AutoIncrement = false
				colvarDelegadoTurma.IsNullable = true
				colvarDelegadoTurma.IsPrimaryKey = false
				colvarDelegadoTurma.IsForeignKey = false
				colvarDelegadoTurma.IsReadOnly = false
				schemaTable.Columns.Add(colvarDelegadoTurma)
				
				' Index 39, a nullable Boolean behind SubDelegadoTurma.
				Dim colvarSubDelegadoTurma As New TableSchema.TableColumn(schemaTable)
				colvarSubDelegadoTurma.ColumnName = "SubDelegadoTurma"
				colvarSubDelegadoTurma.DataType = DbType.Boolean
				colvarSubDelegadoTurma.MaxLength = 0
				colvarSubDelegadoTurma.AutoIncrement = false
				colvarSubDelegadoTurma.IsNullable = true
				colvarSubDelegadoTurma.IsPrimaryKey = false
				colvarSubDelegadoTurma.IsForeignKey = false
				colvarSubDelegadoTurma.IsReadOnly = false
				schemaTable.Columns.Add(colvarSubDelegadoTurma)
				
				' Index 40, a nullable Int32, spelled "FK_Averbamento" in the database and
				' "Fk_Averbamento" in the property.
				Dim colvarFkAverbamento As New TableSchema.TableColumn(schemaTable)
				colvarFkAverbamento.ColumnName = "FK_Averbamento"
				colvarFkAverbamento.DataType = DbType.Int32
				colvarFkAverbamento.MaxLength = 0
				colvarFkAverbamento.AutoIncrement = false
				colvarFkAverbamento.IsNullable = true
				colvarFkAverbamento.IsPrimaryKey = false
				colvarFkAverbamento.IsForeignKey = false
				colvarFkAverbamento.IsReadOnly = false
				schemaTable.Columns.Add(colvarFkAverbamento)
				
				' Index 41, a nullable Boolean behind ExportarMISI.
				Dim colvarExportarMISI As New TableSchema.TableColumn(schemaTable)
				colvarExportarMISI.ColumnName = "ExportarMISI"
				colvarExportarMISI.DataType = DbType.Boolean
				colvarExportarMISI.MaxLength = 0
				colvarExportarMISI.AutoIncrement = false
				colvarExportarMISI.IsNullable = true
				colvarExportarMISI.IsPrimaryKey = false
				colvarExportarMISI.IsForeignKey = false
				colvarExportarMISI.IsReadOnly = false
				schemaTable.Columns.Add(colvarExportarMISI)
				
				' Index 42, AnsiString with MaxLength 8000 behind Extra, the second-longest string
				' limit in this table.
				Dim colvarExtra As New TableSchema.TableColumn(schemaTable)
				colvarExtra.ColumnName = "Extra"
				colvarExtra.DataType = DbType.AnsiString
				' 8000 is the largest fixed length a non-Unicode SQL Server character column can
				' declare.
				colvarExtra.MaxLength = 8000
				colvarExtra.AutoIncrement = false
				colvarExtra.IsNullable = true
				colvarExtra.IsPrimaryKey = false
				colvarExtra.IsForeignKey = false
				colvarExtra.IsReadOnly = false
				schemaTable.Columns.Add(colvarExtra)
				
				' Index 43, a nullable Boolean behind ExportarParaFSE.
				Dim colvarExportarParaFSE As New TableSchema.TableColumn(schemaTable)
				colvarExportarParaFSE.ColumnName = "ExportarParaFSE"
				colvarExportarParaFSE.DataType = DbType.Boolean
				colvarExportarParaFSE.MaxLength = 0
				colvarExportarParaFSE.AutoIncrement = false
				colvarExportarParaFSE.IsNullable = true
				colvarExportarParaFSE.IsPrimaryKey = false
				colvarExportarParaFSE.IsForeignKey = false
				colvarExportarParaFSE.IsReadOnly = false
				schemaTable.Columns.Add(colvarExportarParaFSE)
				
				' Index 44, a nullable Int32. The database name ends in "NEE" while the property
				' and its XML attribute end in "Nee", so lookups must go through
				' Columns.CodigoMISI_Nee rather than the property's spelling.
				Dim colvarCodigoMISINee As New TableSchema.TableColumn(schemaTable)
				colvarCodigoMISINee.ColumnName = "CodigoMISI_NEE"
				colvarCodigoMISINee.DataType = DbType.Int32
				colvarCodigoMISINee.MaxLength = 0
				colvarCodigoMISINee.AutoIncrement = false
				colvarCodigoMISINee.IsNullable = true
				colvarCodigoMISINee.IsPrimaryKey = false
				colvarCodigoMISINee.IsForeignKey = false
				colvarCodigoMISINee.IsReadOnly = false
				schemaTable.Columns.Add(colvarCodigoMISINee)
				
				' Index 45, a nullable Boolean behind AlunoCEI.
				Dim colvarAlunoCEI As New TableSchema.TableColumn(schemaTable)
				colvarAlunoCEI.ColumnName = "AlunoCEI"
				colvarAlunoCEI.DataType = DbType.Boolean
				colvarAlunoCEI.MaxLength = 0
				colvarAlunoCEI.AutoIncrement = false
				colvarAlunoCEI.IsNullable = true
				colvarAlunoCEI.IsPrimaryKey = false
				colvarAlunoCEI.IsForeignKey = false
				colvarAlunoCEI.IsReadOnly = false
				schemaTable.Columns.Add(colvarAlunoCEI)
				
				' Index 46, a nullable Boolean behind AutorizaSairAcompanhado.
				Dim colvarAutorizaSairAcompanhado As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairAcompanhado.ColumnName = "AutorizaSairAcompanhado"
				colvarAutorizaSairAcompanhado.DataType = DbType.Boolean
				colvarAutorizaSairAcompanhado.MaxLength = 0
				colvarAutorizaSairAcompanhado.AutoIncrement = false
				colvarAutorizaSairAcompanhado.IsNullable = true
				colvarAutorizaSairAcompanhado.IsPrimaryKey = false
				colvarAutorizaSairAcompanhado.IsForeignKey = false
				colvarAutorizaSairAcompanhado.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairAcompanhado)
				
				' Index 47, a nullable Boolean behind AutorizaSairFuros.
				Dim colvarAutorizaSairFuros As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairFuros.ColumnName = "AutorizaSairFuros"
				colvarAutorizaSairFuros.DataType = DbType.Boolean
				colvarAutorizaSairFuros.MaxLength = 0
				colvarAutorizaSairFuros.AutoIncrement = false
				colvarAutorizaSairFuros.IsNullable = true
				colvarAutorizaSairFuros.IsPrimaryKey = false
				colvarAutorizaSairFuros.IsForeignKey = false
				colvarAutorizaSairFuros.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairFuros)
				
				' Index 48, a nullable Boolean behind AutorizaSairIntervalo.
				Dim colvarAutorizaSairIntervalo As New TableSchema.TableColumn(schemaTable)
				colvarAutorizaSairIntervalo.ColumnName = "AutorizaSairIntervalo"
				colvarAutorizaSairIntervalo.DataType = DbType.Boolean
				colvarAutorizaSairIntervalo.MaxLength = 0
				colvarAutorizaSairIntervalo.AutoIncrement = false
				colvarAutorizaSairIntervalo.IsNullable = true
				colvarAutorizaSairIntervalo.IsPrimaryKey = false
				colvarAutorizaSairIntervalo.IsForeignKey = false
				colvarAutorizaSairIntervalo.IsReadOnly = false
				schemaTable.Columns.Add(colvarAutorizaSairIntervalo)
				
				' Index 49, a nullable Boolean behind AlunoRepetente.
				Dim colvarAlunoRepetente As New TableSchema.TableColumn(schemaTable)
				colvarAlunoRepetente.ColumnName = "AlunoRepetente"
				colvarAlunoRepetente.DataType = DbType.Boolean
				colvarAlunoRepetente.MaxLength = 0
				colvarAlunoRepetente.AutoIncrement = false
				colvarAlunoRepetente.IsNullable = true
				colvarAlunoRepetente.IsPrimaryKey = false
				colvarAlunoRepetente.IsForeignKey = false
				colvarAlunoRepetente.IsReadOnly = false
				schemaTable.Columns.Add(colvarAlunoRepetente)
				
				' Index 50, AnsiString with MaxLength 50. NumeroALPortalMatriculas is therefore
				' held as text, even though the name suggests a number.
				Dim colvarNumeroALPortalMatriculas As New TableSchema.TableColumn(schemaTable)
				colvarNumeroALPortalMatriculas.ColumnName = "NumeroALPortalMatriculas"
				colvarNumeroALPortalMatriculas.DataType = DbType.AnsiString
				colvarNumeroALPortalMatriculas.MaxLength = 50
				colvarNumeroALPortalMatriculas.AutoIncrement = false
				colvarNumeroALPortalMatriculas.IsNullable = true
				colvarNumeroALPortalMatriculas.IsPrimaryKey = false
				colvarNumeroALPortalMatriculas.IsForeignKey = false
				colvarNumeroALPortalMatriculas.IsReadOnly = false
				schemaTable.Columns.Add(colvarNumeroALPortalMatriculas)
				
				' Index 51, a nullable Boolean behind HabilitacaoPrincipalSeNecessario.
				Dim colvarHabilitacaoPrincipalSeNecessario As New TableSchema.TableColumn(schemaTable)
				colvarHabilitacaoPrincipalSeNecessario.ColumnName = "HabilitacaoPrincipalSeNecessario"
				colvarHabilitacaoPrincipalSeNecessario.DataType = DbType.Boolean
				colvarHabilitacaoPrincipalSeNecessario.MaxLength = 0
				colvarHabilitacaoPrincipalSeNecessario.AutoIncrement = false
				colvarHabilitacaoPrincipalSeNecessario.IsNullable = true
				colvarHabilitacaoPrincipalSeNecessario.IsPrimaryKey = false
				colvarHabilitacaoPrincipalSeNecessario.IsForeignKey = false
				colvarHabilitacaoPrincipalSeNecessario.IsReadOnly = false
				schemaTable.Columns.Add(colvarHabilitacaoPrincipalSeNecessario)
				
				' Index 52, a nullable DateTime behind DataAlteracaoEscalao.
				Dim colvarDataAlteracaoEscalao As New TableSchema.TableColumn(schemaTable)
				colvarDataAlteracaoEscalao.ColumnName = "DataAlteracaoEscalao"
				colvarDataAlteracaoEscalao.DataType = DbType.DateTime
				colvarDataAlteracaoEscalao.MaxLength = 0
				colvarDataAlteracaoEscalao.AutoIncrement = false
				colvarDataAlteracaoEscalao.IsNullable = true
				colvarDataAlteracaoEscalao.IsPrimaryKey = false
				colvarDataAlteracaoEscalao.IsForeignKey = false
				colvarDataAlteracaoEscalao.IsReadOnly = false
				schemaTable.Columns.Add(colvarDataAlteracaoEscalao)
				
				' Index 53, the last Add, AnsiString with MaxLength 150. A column added after it
				' would become index 54 and would need its own accessor and Columns entry.
				Dim colvarAgrupadorDeMatricula As New TableSchema.TableColumn(schemaTable)
				colvarAgrupadorDeMatricula.ColumnName = "AgrupadorDeMatricula"
				colvarAgrupadorDeMatricula.DataType = DbType.AnsiString
				colvarAgrupadorDeMatricula.MaxLength = 150
				colvarAgrupadorDeMatricula.AutoIncrement = false
				colvarAgrupadorDeMatricula.IsNullable = true
				colvarAgrupadorDeMatricula.IsPrimaryKey = false
				colvarAgrupadorDeMatricula.IsForeignKey = false
				colvarAgrupadorDeMatricula.IsReadOnly = false
				schemaTable.Columns.Add(colvarAgrupadorDeMatricula)
				
				' BaseSchema must be assigned here, because the Schema property and every column
				' accessor read it.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_Matricula",schemaTable)
			End If
		End Sub
		
#End Region
		
#Region "Query Accessor"
		''' <summary>
		''' Each call returns a new Query over this table. Reading Schema builds the schema first if
		''' that has not happened yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			' Passing Schema rather than BaseSchema is what builds the table description for a
			' caller that has not yet constructed any Matricula.
			Return New Query(Schema)
		End Function
#End Region

#Region "Props"
		
		''' <summary>
		''' Primary key, generated by the database because the column is AutoIncrement. Update and
		''' LoadByKey identify the row by this value.
		''' </summary>
		<XmlAttribute("Pk_Matricula")> _
		Public Property Pk_Matricula() As Integer
			Get
				' Reads as a plain Integer because PK_Matricula is NOT NULL. The XML attribute is
				' named "Pk_Matricula", which differs in case from the database name
				' "PK_Matricula".
				Return GetColumnValue(Of Integer)(Columns.Pk_Matricula)
			End Get
			Set
				' Setting the key on a fresh record is how Update points Save at an existing row
				' instead of loading it first.
				SetColumnValue(Columns.Pk_Matricula, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL column reads as 0, so a 0 here does not tell an empty column from a stored 0; use
		''' Fk_AlunoHasValue for that. XML serialisation writes this getter and ignores the HasValue
		''' twin, so an XML round trip turns NULL into a real 0. The other nullable Integer
		''' properties below follow the same rule.
		''' </summary>
		<XmlAttribute("Fk_Aluno")> _
		Public Property Fk_Aluno() As Integer
			Get
				' Reading as Integer? lets a NULL column arrive as an empty Nullable instead of
				' failing a conversion to Integer. Example: FK_Aluno NULL gives 0, FK_Aluno 17
				' gives 17.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				' Always stores a concrete Integer, so assigning 0 writes 0, not NULL. Only
				' Fk_AlunoHasValue = False puts NULL back.
				SetColumnValue(Columns.Fk_Aluno, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting False writes NULL. Setting True fills in 0 only when the column is currently
		''' NULL, so it never overwrites an existing value. Every HasValue setter in this class
		''' behaves the same way, using the default its getter returns.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_AlunoHasValue() As Boolean
			Get
				' True exactly when the stored value is not Nothing, which for a loaded record
				' means FK_Aluno was not NULL in the row.
				Return Not (GetColumnValue(Of Integer?)(Columns.Fk_Aluno) Is Nothing)
			End Get
			Set
				' The current value is read first because the True branch depends on whether a
				' value already exists. Trace: False writes NULL; True on a NULL column writes 0;
				' True on a stored 5 leaves 5.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
				If Not value Then
					SetColumnValue(Columns.Fk_Aluno, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Fk_Aluno, 0)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Nullable Int32 at index 2. NULL reads as 0, and NumeroOrdemTurmaHasValue separates that
		''' from a stored 0.
		''' </summary>
		<XmlAttribute("NumeroOrdemTurma")> _
		Public Property NumeroOrdemTurma() As Integer
			Get
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroOrdemTurma)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.NumeroOrdemTurma, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property NumeroOrdemTurmaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.NumeroOrdemTurma) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroOrdemTurma)
				If Not value Then
					SetColumnValue(Columns.NumeroOrdemTurma, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.NumeroOrdemTurma, 0)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Nullable Int32 at index 3. A NULL column and a stored 0 both read as 0 here;
		''' EncarregadoEducacaoHasValue tells them apart.
		''' </summary>
		<XmlAttribute("EncarregadoEducacao")> _
		Public Property EncarregadoEducacao() As Integer
			Get
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.EncarregadoEducacao)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.EncarregadoEducacao, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property EncarregadoEducacaoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.EncarregadoEducacao) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.EncarregadoEducacao)
				If Not value Then
					SetColumnValue(Columns.EncarregadoEducacao, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.EncarregadoEducacao, 0)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Strings have no fallback, so a NULL column comes back as Nothing. This differs from the
		''' numeric, boolean and date properties, which never return an empty value.
		''' </summary>
		<XmlAttribute("Observacoes")> _
		Public Property Observacoes() As String
			Get
				' Passing Nothing to this setter stores Nothing, so string properties are the only
				' ones whose plain setter can leave a column NULL. Insert and Update use that for
				' their string arguments.
				Return GetColumnValue(Of String)(Columns.Observacoes)
			End Get
			Set
				SetColumnValue(Columns.Observacoes, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL column reads as False, so False does not tell an empty column from a stored
		''' False; use AutorizaSairLivreHasValue for that. The other nullable Boolean properties
		''' below follow the same rule, including their loss of NULL on an XML round trip.
		''' </summary>
		<XmlAttribute("AutorizaSairLivre")> _
		Public Property AutorizaSairLivre() As Boolean
			Get
				' Trace: NULL gives False, a stored True gives True, a stored False gives False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairLivre)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				' Writes the Boolean as given, so assigning False stores False; it does not clear
				' the column to NULL.
				SetColumnValue(Columns.AutorizaSairLivre, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairLivreHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairLivre) Is Nothing)
			End Get
			Set
				' After AutorizaSairLivreHasValue = True on a NULL column, AutorizaSairLivre still
				' returns False. The getter's output is unchanged and only the HasValue result
				' moves from False to True, because False is now stored.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairLivre)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairLivre, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairLivre, False)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Nullable Boolean at index 6; NULL reads as False, as with AutorizaSairLivre.
		''' </summary>
		<XmlAttribute("AutorizaSairAlmoco")> _
		Public Property AutorizaSairAlmoco() As Boolean
			Get
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairAlmoco)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AutorizaSairAlmoco, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairAlmocoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairAlmoco) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairAlmoco)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairAlmoco, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairAlmoco, False)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Nullable Boolean at index 7; NULL reads as False.
		''' </summary>
		<XmlAttribute("AutorizaSairTempo")> _
		Public Property AutorizaSairTempo() As Boolean
			Get
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairTempo)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AutorizaSairTempo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairTempoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairTempo) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairTempo)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairTempo, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairTempo, False)
				End If
			End Set
		End Property
  
		''' <summary>
		''' Nullable Boolean at index 8; NULL reads as False, and TrabalhadorEstudanteHasValue shows
		''' whether the column holds a value.
		''' </summary>
		<XmlAttribute("TrabalhadorEstudante")> _
		Public Property TrabalhadorEstudante() As Boolean
			Get
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TrabalhadorEstudante)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.TrabalhadorEstudante, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property TrabalhadorEstudanteHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.TrabalhadorEstudante) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TrabalhadorEstudante)
				If Not value Then
					SetColumnValue(Columns.TrabalhadorEstudante, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.TrabalhadorEstudante, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("EscalaoAse")> _
		Public Property EscalaoAse() As String
			Get
				' Returns Nothing for NULL. The setter passes text through without checking the
				' 50-character limit declared for EscalaoAse in the schema.
				Return GetColumnValue(Of String)(Columns.EscalaoAse)
			End Get
			Set
				SetColumnValue(Columns.EscalaoAse, value)
			End Set
		End Property
		  
		<XmlAttribute("UsaTransporte")> _
		Public Property UsaTransporte() As Boolean
			Get
				' Nullable Boolean at index 10; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.UsaTransporte)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.UsaTransporte, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property UsaTransporteHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.UsaTransporte) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.UsaTransporte)
				If Not value Then
					SetColumnValue(Columns.UsaTransporte, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.UsaTransporte, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("Fk_ContratoME")> _
		Public Property Fk_ContratoME() As Integer
			Get
				' Reads column "FK_ContratoME" through Columns.Fk_ContratoME. NULL reads as 0, so
				' a stored 0 and a missing value look the same here.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ContratoME)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Fk_ContratoME, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ContratoMEHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.Fk_ContratoME) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ContratoME)
				If Not value Then
					SetColumnValue(Columns.Fk_ContratoME, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Fk_ContratoME, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("Zona")> _
		Public Property Zona() As Integer
			Get
				' Nullable Int32 at index 12. Example: NULL gives 0 and a stored 3 gives 3;
				' ZonaHasValue tells the first case from a stored 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Zona)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Zona, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ZonaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.Zona) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Zona)
				If Not value Then
					SetColumnValue(Columns.Zona, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Zona, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("TemComputador")> _
		Public Property TemComputador() As Boolean
			Get
				' Nullable Boolean at index 13; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TemComputador)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.TemComputador, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property TemComputadorHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.TemComputador) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TemComputador)
				If Not value Then
					SetColumnValue(Columns.TemComputador, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.TemComputador, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("TemInternet")> _
		Public Property TemInternet() As Boolean
			Get
				' Nullable Boolean at index 14; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TemInternet)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.TemInternet, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property TemInternetHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.TemInternet) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.TemInternet)
				If Not value Then
					SetColumnValue(Columns.TemInternet, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.TemInternet, False)
				End If
			End Set
		End Property
  
		''' <summary>
		''' A NULL column reads as 0.0; HorasApoioHasValue tells it apart from a stored zero.
		''' HorasActividade and Capitacao_Desenvolvimento follow the same rule.
		''' </summary>
		<XmlAttribute("HorasApoio")> _
		Public Property HorasApoio() As Double
			Get
				' Read as Double? so that NULL can be detected. Trace: NULL gives 0.0 and a stored
				' 2.5 gives 2.5.
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.HorasApoio)
				If Not currentValue.HasValue Then
					Return 0.0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				' Writes the Double as given; assigning 0.0 stores a real zero rather than
				' clearing the column.
				SetColumnValue(Columns.HorasApoio, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property HorasApoioHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Double?)(Columns.HorasApoio) Is Nothing)
			End Get
			Set
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.HorasApoio)
				If Not value Then
					SetColumnValue(Columns.HorasApoio, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.HorasApoio, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("AbandonouApoio")> _
		Public Property AbandonouApoio() As Boolean
			Get
				' Nullable Boolean at index 16; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AbandonouApoio)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AbandonouApoio, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AbandonouApoioHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AbandonouApoio) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AbandonouApoio)
				If Not value Then
					SetColumnValue(Columns.AbandonouApoio, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AbandonouApoio, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("ActividadeOrientacao")> _
		Public Property ActividadeOrientacao() As Boolean
			Get
				' Nullable Boolean at index 17; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ActividadeOrientacao)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.ActividadeOrientacao, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ActividadeOrientacaoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.ActividadeOrientacao) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ActividadeOrientacao)
				If Not value Then
					SetColumnValue(Columns.ActividadeOrientacao, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.ActividadeOrientacao, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("HorasActividade")> _
		Public Property HorasActividade() As Double
			Get
				' Nullable Double at index 18. NULL and a stored 0.0 both read as 0.0 through this
				' getter.
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.HorasActividade)
				If Not currentValue.HasValue Then
					Return 0.0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.HorasActividade, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property HorasActividadeHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Double?)(Columns.HorasActividade) Is Nothing)
			End Get
			Set
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.HorasActividade)
				If Not value Then
					SetColumnValue(Columns.HorasActividade, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.HorasActividade, 0)
				End If
			End Set
		End Property
  
		''' <summary>
		''' CreatedOn is declared NOT NULL with a database default, so unlike the other dates this
		''' getter has no NULL fallback.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As Date
			Get
				' Read as a non-nullable Date, matching the NOT NULL declaration. No sentinel is
				' substituted here, unlike ModifiedOn.
				Return GetColumnValue(Of Date)(Columns.CreatedOn)
			End Get
			Set
				' Stores whatever Date is passed. Neither Insert nor Update computes one itself;
				' both forward their varCreatedOn argument to this setter.
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property

		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				' Returns Nothing when the column is NULL. CreatedBy is the only nullable one of
				' the two creation audit columns; CreatedOn is NOT NULL.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL column reads as a fixed sentinel date instead of failing, and ModifiedOnHasValue
		''' = True stores that same sentinel. The two cases therefore look identical through this
		''' getter; check ModifiedOnHasValue to tell "never set" from a real value. The other
		''' nullable date properties follow the same rule.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As Date
			Get
				Dim resultValue As Date
				' Reading as Date? is what lets a NULL column be told apart before the fallback
				' below is chosen.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				If temp Is Nothing Then
					' The same fallback date appears in every nullable date getter and HasValue
					' setter in this class, so a value equal to it cannot be told from NULL
					' through the getter alone.
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				' Always writes a real date; only ModifiedOnHasValue = False clears the column to
				' NULL.
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True when the column is NULL stores the same sentinel date the getter falls back
		''' to, not the current time.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.ModifiedOn) Is Nothing)
			End Get
			Set
				' Trace: False writes NULL; True on a NULL column writes the sentinel; True on a
				' stored date leaves that date unchanged.
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		  
		<XmlAttribute("DataInicioContrato")> _
		Public Property DataInicioContrato() As Date
			Get
				Dim resultValue As Date
				' Same read-then-fall-back pattern as ModifiedOn, for column index 23.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.DataInicioContrato)
				If temp Is Nothing Then
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				SetColumnValue(Columns.DataInicioContrato, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property DataInicioContratoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.DataInicioContrato) Is Nothing)
			End Get
			Set
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.DataInicioContrato)
				If Not value Then
					SetColumnValue(Columns.DataInicioContrato, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					' On a NULL column, setting DataInicioContratoHasValue = True stores the
					' sentinel, not the current time.
					SetColumnValue(Columns.DataInicioContrato, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("EscalaoEIniciativas")> _
		Public Property EscalaoEIniciativas() As String
			Get
				' Returns Nothing for NULL. The schema limits EscalaoEIniciativas to 50
				' characters; this property does not.
				Return GetColumnValue(Of String)(Columns.EscalaoEIniciativas)
			End Get
			Set
				SetColumnValue(Columns.EscalaoEIniciativas, value)
			End Set
		End Property
		  
		<XmlAttribute("IDRegime_Patrocinio")> _
		Public Property IDRegime_Patrocinio() As Integer
			Get
				' Nullable Int32 at index 25; NULL reads as 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDRegime_Patrocinio)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.IDRegime_Patrocinio, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property IDRegime_PatrocinioHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.IDRegime_Patrocinio) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDRegime_Patrocinio)
				If Not value Then
					SetColumnValue(Columns.IDRegime_Patrocinio, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.IDRegime_Patrocinio, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("EscolaEnsinoRegular_Patrocinio")> _
		Public Property EscolaEnsinoRegular_Patrocinio() As String
			Get
				' Returns Nothing for NULL. The schema declares EscolaEnsinoRegular_Patrocinio
				' with MaxLength 255.
				Return GetColumnValue(Of String)(Columns.EscolaEnsinoRegular_Patrocinio)
			End Get
			Set
				SetColumnValue(Columns.EscolaEnsinoRegular_Patrocinio, value)
			End Set
		End Property
		  
		<XmlAttribute("Grau_Patrocinio")> _
		Public Property Grau_Patrocinio() As String
			Get
				' Returns Nothing for NULL. The schema allows Grau_Patrocinio up to 50 characters.
				Return GetColumnValue(Of String)(Columns.Grau_Patrocinio)
			End Get
			Set
				SetColumnValue(Columns.Grau_Patrocinio, value)
			End Set
		End Property
		  
		<XmlAttribute("Capitacao_Desenvolvimento")> _
		Public Property Capitacao_Desenvolvimento() As Double
			Get
				' Nullable Double at index 28. Example: NULL gives 0.0 and a stored 12.75 gives
				' 12.75.
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.Capitacao_Desenvolvimento)
				If Not currentValue.HasValue Then
					Return 0.0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Capitacao_Desenvolvimento, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Capitacao_DesenvolvimentoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Double?)(Columns.Capitacao_Desenvolvimento) Is Nothing)
			End Get
			Set
				Dim currentValue As Double? = GetColumnValue(Of Double?)(Columns.Capitacao_Desenvolvimento)
				If Not value Then
					SetColumnValue(Columns.Capitacao_Desenvolvimento, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Capitacao_Desenvolvimento, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("Encaminhamento_Cooperacao")> _
		Public Property Encaminhamento_Cooperacao() As String
			Get
				' Returns Nothing for NULL. The schema allows Encaminhamento_Cooperacao up to 50
				' characters.
				Return GetColumnValue(Of String)(Columns.Encaminhamento_Cooperacao)
			End Get
			Set
				SetColumnValue(Columns.Encaminhamento_Cooperacao, value)
			End Set
		End Property
		  
		<XmlAttribute("Inicio_Cooperacao")> _
		Public Property Inicio_Cooperacao() As Date
			Get
				Dim resultValue As Date
				' Same nullable-date pattern, for index 30; NULL reads as the shared sentinel.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.Inicio_Cooperacao)
				If temp Is Nothing Then
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				SetColumnValue(Columns.Inicio_Cooperacao, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Inicio_CooperacaoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.Inicio_Cooperacao) Is Nothing)
			End Get
			Set
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.Inicio_Cooperacao)
				If Not value Then
					SetColumnValue(Columns.Inicio_Cooperacao, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Inicio_Cooperacao, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("Validade_Cooperacao")> _
		Public Property Validade_Cooperacao() As Date
			Get
				Dim resultValue As Date
				' Same nullable-date pattern, for index 31. Comparing this result with a real date
				' needs Validade_CooperacaoHasValue, or the sentinel will be treated as a stored
				' date.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.Validade_Cooperacao)
				If temp Is Nothing Then
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				SetColumnValue(Columns.Validade_Cooperacao, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Validade_CooperacaoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.Validade_Cooperacao) Is Nothing)
			End Get
			Set
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.Validade_Cooperacao)
				If Not value Then
					SetColumnValue(Columns.Validade_Cooperacao, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Validade_Cooperacao, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("Despacho50_2005")> _
		Public Property Despacho50_2005() As Integer
			Get
				' Nullable Int32 at index 32; NULL reads as 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Despacho50_2005)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Despacho50_2005, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Despacho50_2005HasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.Despacho50_2005) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Despacho50_2005)
				If Not value Then
					SetColumnValue(Columns.Despacho50_2005, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Despacho50_2005, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("EscalaoAbonoFamilia")> _
		Public Property EscalaoAbonoFamilia() As Integer
			Get
				' Nullable Int32 at index 33; NULL and a stored 0 both read as 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.EscalaoAbonoFamilia)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.EscalaoAbonoFamilia, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property EscalaoAbonoFamiliaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.EscalaoAbonoFamilia) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.EscalaoAbonoFamilia)
				If Not value Then
					SetColumnValue(Columns.EscalaoAbonoFamilia, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.EscalaoAbonoFamilia, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("MatriculaActiva")> _
		Public Property MatriculaActiva() As Boolean
			Get
				' Nullable Boolean at index 34. MatriculaActivaHasValue = False means the column
				' is NULL, even though this getter returns False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.MatriculaActiva)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.MatriculaActiva, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property MatriculaActivaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.MatriculaActiva) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.MatriculaActiva)
				If Not value Then
					SetColumnValue(Columns.MatriculaActiva, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.MatriculaActiva, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("AlunoComNEE")> _
		Public Property AlunoComNEE() As Boolean
			Get
				' Nullable Boolean at index 35; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoComNEE)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AlunoComNEE, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AlunoComNEEHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AlunoComNEE) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoComNEE)
				If Not value Then
					SetColumnValue(Columns.AlunoComNEE, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AlunoComNEE, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("DataMatricula")> _
		Public Property DataMatricula() As Date
			Get
				Dim resultValue As Date
				' Nullable DateTime at index 36; NULL reads as the shared sentinel date.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.DataMatricula)
				If temp Is Nothing Then
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				SetColumnValue(Columns.DataMatricula, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property DataMatriculaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.DataMatricula) Is Nothing)
			End Get
			Set
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.DataMatricula)
				If Not value Then
					SetColumnValue(Columns.DataMatricula, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.DataMatricula, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("RepresentantePais")> _
		Public Property RepresentantePais() As Boolean
			Get
				' Nullable Boolean at index 37; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.RepresentantePais)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.RepresentantePais, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property RepresentantePaisHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.RepresentantePais) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.RepresentantePais)
				If Not value Then
					SetColumnValue(Columns.RepresentantePais, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.RepresentantePais, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("DelegadoTurma")> _
		Public Property DelegadoTurma() As Boolean
			Get
				' Nullable Boolean at index 38; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.DelegadoTurma)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.DelegadoTurma, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property DelegadoTurmaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.DelegadoTurma) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.DelegadoTurma)
				If Not value Then
					SetColumnValue(Columns.DelegadoTurma, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.DelegadoTurma, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("SubDelegadoTurma")> _
		Public Property SubDelegadoTurma() As Boolean
			Get
				' Nullable Boolean at index 39; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.SubDelegadoTurma)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.SubDelegadoTurma, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property SubDelegadoTurmaHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.SubDelegadoTurma) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.SubDelegadoTurma)
				If Not value Then
					SetColumnValue(Columns.SubDelegadoTurma, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.SubDelegadoTurma, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("Fk_Averbamento")> _
		Public Property Fk_Averbamento() As Integer
			Get
				' Reads column "FK_Averbamento" through Columns.Fk_Averbamento; NULL reads as 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Averbamento)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Fk_Averbamento, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_AverbamentoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.Fk_Averbamento) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Averbamento)
				If Not value Then
					SetColumnValue(Columns.Fk_Averbamento, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.Fk_Averbamento, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("ExportarMISI")> _
		Public Property ExportarMISI() As Boolean
			Get
				' Nullable Boolean at index 41; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarMISI)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.ExportarMISI, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ExportarMISIHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.ExportarMISI) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarMISI)
				If Not value Then
					SetColumnValue(Columns.ExportarMISI, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.ExportarMISI, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("Extra")> _
		Public Property Extra() As String
			Get
				' Returns Nothing for NULL. The schema declares Extra with MaxLength 8000.
				Return GetColumnValue(Of String)(Columns.Extra)
			End Get
			Set
				SetColumnValue(Columns.Extra, value)
			End Set
		End Property
		  
		<XmlAttribute("ExportarParaFSE")> _
		Public Property ExportarParaFSE() As Boolean
			Get
				' Nullable Boolean at index 43; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarParaFSE)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.ExportarParaFSE, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ExportarParaFSEHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.ExportarParaFSE) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarParaFSE)
				If Not value Then
					SetColumnValue(Columns.ExportarParaFSE, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.ExportarParaFSE, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("CodigoMISI_Nee")> _
		Public Property CodigoMISI_Nee() As Integer
			Get
				' Reads column "CodigoMISI_NEE" through Columns.CodigoMISI_Nee; NULL reads as 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.CodigoMISI_Nee)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.CodigoMISI_Nee, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CodigoMISI_NeeHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Integer?)(Columns.CodigoMISI_Nee) Is Nothing)
			End Get
			Set
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.CodigoMISI_Nee)
				If Not value Then
					SetColumnValue(Columns.CodigoMISI_Nee, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.CodigoMISI_Nee, 0)
				End If
			End Set
		End Property
  
		<XmlAttribute("AlunoCEI")> _
		Public Property AlunoCEI() As Boolean
			Get
				' Nullable Boolean at index 45; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoCEI)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AlunoCEI, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AlunoCEIHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AlunoCEI) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoCEI)
				If Not value Then
					SetColumnValue(Columns.AlunoCEI, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AlunoCEI, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("AutorizaSairAcompanhado")> _
		Public Property AutorizaSairAcompanhado() As Boolean
			Get
				' Nullable Boolean at index 46; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairAcompanhado)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AutorizaSairAcompanhado, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairAcompanhadoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairAcompanhado) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairAcompanhado)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairAcompanhado, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairAcompanhado, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("AutorizaSairFuros")> _
		Public Property AutorizaSairFuros() As Boolean
			Get
				' Nullable Boolean at index 47; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairFuros)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AutorizaSairFuros, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairFurosHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairFuros) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairFuros)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairFuros, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairFuros, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("AutorizaSairIntervalo")> _
		Public Property AutorizaSairIntervalo() As Boolean
			Get
				' Nullable Boolean at index 48; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairIntervalo)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AutorizaSairIntervalo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AutorizaSairIntervaloHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AutorizaSairIntervalo) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AutorizaSairIntervalo)
				If Not value Then
					SetColumnValue(Columns.AutorizaSairIntervalo, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AutorizaSairIntervalo, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("AlunoRepetente")> _
		Public Property AlunoRepetente() As Boolean
			Get
				' Nullable Boolean at index 49; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoRepetente)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.AlunoRepetente, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property AlunoRepetenteHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.AlunoRepetente) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.AlunoRepetente)
				If Not value Then
					SetColumnValue(Columns.AlunoRepetente, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.AlunoRepetente, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("NumeroALPortalMatriculas")> _
		Public Property NumeroALPortalMatriculas() As String
			Get
				' Returns the stored text, or Nothing for NULL. The column is AnsiString, so
				' leading zeros or letters in the value are kept as written.
				Return GetColumnValue(Of String)(Columns.NumeroALPortalMatriculas)
			End Get
			Set
				SetColumnValue(Columns.NumeroALPortalMatriculas, value)
			End Set
		End Property
		  
		<XmlAttribute("HabilitacaoPrincipalSeNecessario")> _
		Public Property HabilitacaoPrincipalSeNecessario() As Boolean
			Get
				' Nullable Boolean at index 51; NULL reads as False.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.HabilitacaoPrincipalSeNecessario)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.HabilitacaoPrincipalSeNecessario, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property HabilitacaoPrincipalSeNecessarioHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Boolean?)(Columns.HabilitacaoPrincipalSeNecessario) Is Nothing)
			End Get
			Set
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.HabilitacaoPrincipalSeNecessario)
				If Not value Then
					SetColumnValue(Columns.HabilitacaoPrincipalSeNecessario, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.HabilitacaoPrincipalSeNecessario, False)
				End If
			End Set
		End Property
  
		<XmlAttribute("DataAlteracaoEscalao")> _
		Public Property DataAlteracaoEscalao() As Date
			Get
				Dim resultValue As Date
				' Same nullable-date pattern, for index 52; NULL reads as the shared sentinel.
				Dim temp As Date? = GetColumnValue(Of Date?)(Columns.DataAlteracaoEscalao)
				If temp Is Nothing Then
					resultValue = New Date(1900, 1, 1)
				Else
					resultValue = temp.Value
				End If
				Return resultValue
			End Get
			Set
				SetColumnValue(Columns.DataAlteracaoEscalao, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property DataAlteracaoEscalaoHasValue() As Boolean
			Get
				Return Not (GetColumnValue(Of Date?)(Columns.DataAlteracaoEscalao) Is Nothing)
			End Get
			Set
				Dim currentValue As Date? = GetColumnValue(Of Date?)(Columns.DataAlteracaoEscalao)
				If Not value Then
					SetColumnValue(Columns.DataAlteracaoEscalao, Nothing)
				ElseIf value And Not currentValue.HasValue Then
					SetColumnValue(Columns.DataAlteracaoEscalao, New Date(1900, 1, 1))
				End If
			End Set
		End Property
  
		<XmlAttribute("AgrupadorDeMatricula")> _
		Public Property AgrupadorDeMatricula() As String
			Get
				' Returns Nothing for NULL. The schema allows AgrupadorDeMatricula up to 150
				' characters.
				Return GetColumnValue(Of String)(Columns.AgrupadorDeMatricula)
			End Get
			Set
				SetColumnValue(Columns.AgrupadorDeMatricula, value)
			End Set
		End Property
		
#End Region
    
#Region "PrimaryKey Methods"

		''' <summary>
		''' Returns an LinhaMatriculaCollection ActiveList of LinhaMatriculaRecord
		''' </summary>
		
		Public Function LinhaMatriculaRecords() As LinhaMatriculaCollection 
		' Runs a new query on every call, selecting LinhaMatricula rows whose Fk_Matricula equals
		' this record's Pk_Matricula. The result is not cached on the record.
		Return New LinhaMatriculaCollection().Where(LinhaMatricula.Columns.Fk_Matricula, Pk_Matricula).Load
    	End Function
	#End Region
	
	#Region "DML"
		
		''' <summary>
		''' Every argument except the strings is a plain value type, so this method can never write
		''' NULL into a nullable numeric, boolean or date column. A missing value has to be passed
		''' as 0, False or some date, and it is stored as that value. The new row's generated key is
		''' not returned, because the record object stays local to this method.
		''' </summary>
		Public Shared Sub Insert(varFk_Aluno As Integer,varNumeroOrdemTurma As Integer,varEncarregadoEducacao As Integer,varObservacoes As String,varAutorizaSairLivre As Boolean,varAutorizaSairAlmoco As Boolean,varAutorizaSairTempo As Boolean,varTrabalhadorEstudante As Boolean,varEscalaoAse As String,varUsaTransporte As Boolean,varFk_ContratoME As Integer,varZona As Integer,varTemComputador As Boolean,varTemInternet As Boolean,varHorasApoio As Double,varAbandonouApoio As Boolean,varActividadeOrientacao As Boolean,varHorasActividade As Double,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDataInicioContrato As DateTime,varEscalaoEIniciativas As String,varIDRegime_Patrocinio As Integer,varEscolaEnsinoRegular_Patrocinio As String,varGrau_Patrocinio As String,varCapitacao_Desenvolvimento As Double,varEncaminhamento_Cooperacao As String,varInicio_Cooperacao As DateTime,varValidade_Cooperacao As DateTime,varDespacho50_2005 As Integer,varEscalaoAbonoFamilia As Integer,varMatriculaActiva As Boolean,varAlunoComNEE As Boolean,varDataMatricula As DateTime,varRepresentantePais As Boolean,varDelegadoTurma As Boolean,varSubDelegadoTurma As Boolean,varFk_Averbamento As Integer,varExportarMISI As Boolean,varExtra As String,varExportarParaFSE As Boolean,varCodigoMISI_Nee As Integer,varAlunoCEI As Boolean,varAutorizaSairAcompanhado As Boolean,varAutorizaSairFuros As Boolean,varAutorizaSairIntervalo As Boolean,varAlunoRepetente As Boolean,varNumeroALPortalMatriculas As String,varHabilitacaoPrincipalSeNecessario As Boolean,varDataAlteracaoEscalao As DateTime,varAgrupadorDeMatricula As String)
			' New() marks the record new, so Save below inserts a row rather than updating one.
			Dim item As New Matricula()
			
			' Pk_Matricula is never assigned in Insert, which leaves the AutoIncrement key for the
			' database to generate.
			item.Fk_Aluno = varFk_Aluno
			
			item.NumeroOrdemTurma = varNumeroOrdemTurma
			
			item.EncarregadoEducacao = varEncarregadoEducacao
			
			' A Nothing argument here is stored as Nothing. That makes the string arguments the
			' only way Insert can leave a nullable column NULL.
			item.Observacoes = varObservacoes
			
			' A False argument is stored as False, so a row created through Insert never has NULL
			' in AutorizaSairLivre.
			item.AutorizaSairLivre = varAutorizaSairLivre
			
			item.AutorizaSairAlmoco = varAutorizaSairAlmoco
			
			item.AutorizaSairTempo = varAutorizaSairTempo
			
			item.TrabalhadorEstudante = varTrabalhadorEstudante
			
			item.EscalaoAse = varEscalaoAse
			
			item.UsaTransporte = varUsaTransporte
			
			item.Fk_ContratoME = varFk_ContratoME
			
			item.Zona = varZona
			
			item.TemComputador = varTemComputador
			
			item.TemInternet = varTemInternet
			
			' A Double argument of 0 becomes a stored 0.0, not NULL.
			item.HorasApoio = varHorasApoio
			
			item.AbandonouApoio = varAbandonouApoio
			
			item.ActividadeOrientacao = varActividadeOrientacao
			
			item.HorasActividade = varHorasActividade
			
			' The audit values come from the caller: Insert passes CreatedOn, CreatedBy,
			' ModifiedOn and ModifiedBy through unchanged.
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			' The caller's ModifiedOn goes straight in, so passing the getter's own sentinel
			' stores that sentinel as a real date rather than NULL.
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			' DateTime and Date name the same type in Visual Basic, so this assignment needs no
			' conversion.
			item.DataInicioContrato = varDataInicioContrato
			
			item.EscalaoEIniciativas = varEscalaoEIniciativas
			
			item.IDRegime_Patrocinio = varIDRegime_Patrocinio
			
			item.EscolaEnsinoRegular_Patrocinio = varEscolaEnsinoRegular_Patrocinio
			
			item.Grau_Patrocinio = varGrau_Patrocinio
			
			item.Capitacao_Desenvolvimento = varCapitacao_Desenvolvimento
			
			item.Encaminhamento_Cooperacao = varEncaminhamento_Cooperacao
			
			item.Inicio_Cooperacao = varInicio_Cooperacao
			
			item.Validade_Cooperacao = varValidade_Cooperacao
			
			item.Despacho50_2005 = varDespacho50_2005
			
			item.EscalaoAbonoFamilia = varEscalaoAbonoFamilia
			
			item.MatriculaActiva = varMatriculaActiva
			
			item.AlunoComNEE = varAlunoComNEE
			
			' Whatever date the caller supplies is stored; DataMatricula never falls back to NULL
			' through Insert.
			item.DataMatricula = varDataMatricula
			
			item.RepresentantePais = varRepresentantePais
			
			item.DelegadoTurma = varDelegadoTurma
			
			item.SubDelegadoTurma = varSubDelegadoTurma
			
			item.Fk_Averbamento = varFk_Averbamento
			
			item.ExportarMISI = varExportarMISI
			
			' Extra is passed through unchecked. The 8000 limit appears only in the schema.
			item.Extra = varExtra
			
			item.ExportarParaFSE = varExportarParaFSE
			
			item.CodigoMISI_Nee = varCodigoMISI_Nee
			
			item.AlunoCEI = varAlunoCEI
			
			item.AutorizaSairAcompanhado = varAutorizaSairAcompanhado
			
			item.AutorizaSairFuros = varAutorizaSairFuros
			
			item.AutorizaSairIntervalo = varAutorizaSairIntervalo
			
			item.AlunoRepetente = varAlunoRepetente
			
			item.NumeroALPortalMatriculas = varNumeroALPortalMatriculas
			
			item.HabilitacaoPrincipalSeNecessario = varHabilitacaoPrincipalSeNecessario
			
			item.DataAlteracaoEscalao = varDataAlteracaoEscalao
			
			' Last property assignment; every column except Pk_Matricula now holds a value taken
			' from the arguments.
			item.AgrupadorDeMatricula = varAgrupadorDeMatricula
			
		    ' HttpContext.Current is Nothing outside an ASP.NET request, for example on a
		    ' background thread or in a service. In that case the name passed to Save comes from
		    ' the thread's principal instead of the web user.
		    If HttpContext.Current IsNot Nothing Then
			    ' The identity name of the current web request is what gets passed to Save.
			    item.Save(HttpContext.Current.User.Identity.Name)
			Else
			    ' Outside a request, the name comes from the principal attached to the current
			    ' thread instead.
			    item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Takes the same arguments as Insert, with varPk_Matricula first. It writes every column
		''' of the row with that key from the arguments alone, without reading the row, so each
		''' nullable numeric, boolean or date column ends up non-NULL even if it was NULL before.
		''' </summary>
		Public Shared Sub Update(varPk_Matricula As Integer,varFk_Aluno As Integer,varNumeroOrdemTurma As Integer,varEncarregadoEducacao As Integer,varObservacoes As String,varAutorizaSairLivre As Boolean,varAutorizaSairAlmoco As Boolean,varAutorizaSairTempo As Boolean,varTrabalhadorEstudante As Boolean,varEscalaoAse As String,varUsaTransporte As Boolean,varFk_ContratoME As Integer,varZona As Integer,varTemComputador As Boolean,varTemInternet As Boolean,varHorasApoio As Double,varAbandonouApoio As Boolean,varActividadeOrientacao As Boolean,varHorasActividade As Double,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDataInicioContrato As DateTime,varEscalaoEIniciativas As String,varIDRegime_Patrocinio As Integer,varEscolaEnsinoRegular_Patrocinio As String,varGrau_Patrocinio As String,varCapitacao_Desenvolvimento As Double,varEncaminhamento_Cooperacao As String,varInicio_Cooperacao As DateTime,varValidade_Cooperacao As DateTime,varDespacho50_2005 As Integer,varEscalaoAbonoFamilia As Integer,varMatriculaActiva As Boolean,varAlunoComNEE As Boolean,varDataMatricula As DateTime,varRepresentantePais As Boolean,varDelegadoTurma As Boolean,varSubDelegadoTurma As Boolean,varFk_Averbamento As Integer,varExportarMISI As Boolean,varExtra As String,varExportarParaFSE As Boolean,varCodigoMISI_Nee As Integer,varAlunoCEI As Boolean,varAutorizaSairAcompanhado As Boolean,varAutorizaSairFuros As Boolean,varAutorizaSairIntervalo As Boolean,varAlunoRepetente As Boolean,varNumeroALPortalMatriculas As String,varHabilitacaoPrincipalSeNecessario As Boolean,varDataAlteracaoEscalao As DateTime,varAgrupadorDeMatricula As String)
			' New() applies defaults and marks the record new. Both are overridden below, because
			' every property is assigned and IsNew is cleared before Save.
			Dim item As New Matricula()
			
			' This key selects the row that the update writes to.
			item.Pk_Matricula = varPk_Matricula
			
			' Like Insert, a 0 argument overwrites whatever FK_Aluno held, and a NULL there
			' becomes 0.
			item.Fk_Aluno = varFk_Aluno
			
			item.NumeroOrdemTurma = varNumeroOrdemTurma
			
			item.EncarregadoEducacao = varEncarregadoEducacao
			
			' Passing Nothing here sets Observacoes to Nothing for the row, clearing any text it
			' held.
			item.Observacoes = varObservacoes
			
			item.AutorizaSairLivre = varAutorizaSairLivre
			
			item.AutorizaSairAlmoco = varAutorizaSairAlmoco
			
			item.AutorizaSairTempo = varAutorizaSairTempo
			
			item.TrabalhadorEstudante = varTrabalhadorEstudante
			
			item.EscalaoAse = varEscalaoAse
			
			item.UsaTransporte = varUsaTransporte
			
			item.Fk_ContratoME = varFk_ContratoME
			
			item.Zona = varZona
			
			item.TemComputador = varTemComputador
			
			item.TemInternet = varTemInternet
			
			item.HorasApoio = varHorasApoio
			
			item.AbandonouApoio = varAbandonouApoio
			
			item.ActividadeOrientacao = varActividadeOrientacao
			
			item.HorasActividade = varHorasActividade
			
			' CreatedOn is overwritten with the caller's value, so a caller that wants to keep the
			' original creation time must pass it back in.
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			' ModifiedOn takes exactly the argument; Update does not stamp the current time
			' itself.
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DataInicioContrato = varDataInicioContrato
			
			item.EscalaoEIniciativas = varEscalaoEIniciativas
			
			item.IDRegime_Patrocinio = varIDRegime_Patrocinio
			
			item.EscolaEnsinoRegular_Patrocinio = varEscolaEnsinoRegular_Patrocinio
			
			item.Grau_Patrocinio = varGrau_Patrocinio
			
			item.Capitacao_Desenvolvimento = varCapitacao_Desenvolvimento
			
			item.Encaminhamento_Cooperacao = varEncaminhamento_Cooperacao
			
			item.Inicio_Cooperacao = varInicio_Cooperacao
			
			item.Validade_Cooperacao = varValidade_Cooperacao
			
			item.Despacho50_2005 = varDespacho50_2005
			
			item.EscalaoAbonoFamilia = varEscalaoAbonoFamilia
			
			item.MatriculaActiva = varMatriculaActiva
			
			item.AlunoComNEE = varAlunoComNEE
			
			item.DataMatricula = varDataMatricula
			
			item.RepresentantePais = varRepresentantePais
			
			item.DelegadoTurma = varDelegadoTurma
			
			item.SubDelegadoTurma = varSubDelegadoTurma
			
			item.Fk_Averbamento = varFk_Averbamento
			
			item.ExportarMISI = varExportarMISI
			
			item.Extra = varExtra
			
			item.ExportarParaFSE = varExportarParaFSE
			
			item.CodigoMISI_Nee = varCodigoMISI_Nee
			
			item.AlunoCEI = varAlunoCEI
			
			item.AutorizaSairAcompanhado = varAutorizaSairAcompanhado
			
			item.AutorizaSairFuros = varAutorizaSairFuros
			
			item.AutorizaSairIntervalo = varAutorizaSairIntervalo
			
			item.AlunoRepetente = varAlunoRepetente
			
			item.NumeroALPortalMatriculas = varNumeroALPortalMatriculas
			
			item.HabilitacaoPrincipalSeNecessario = varHabilitacaoPrincipalSeNecessario
			
			item.DataAlteracaoEscalao = varDataAlteracaoEscalao
			
			item.AgrupadorDeMatricula = varAgrupadorDeMatricula
			
		    ' Update builds a fresh object instead of loading the row, and New() has marked that
		    ' object new. Clearing IsNew before Save turns the save into an update keyed on
		    ' Pk_Matricula; without this line the same call would insert a second row. Nothing is
		    ' read from the existing row first, so every column, CreatedOn and CreatedBy included,
		    ' takes the value passed in.
		    item.IsNew = False
			' Same choice of identity as in Insert: the web user inside a request, the thread
			' principal otherwise.
			If HttpContext.Current IsNot Nothing Then
			    item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
	
	#End Region
	
	#Region "Table Columns"
	
		''' <summary>
		''' Each accessor returns the column object at a fixed position in the shared schema,
		''' reading through Schema so that the schema is built on first use.
		''' </summary>
		Public Shared ReadOnly Property Pk_MatriculaColumn() As TableSchema.TableColumn
		Get
			' These indexes follow the order of the Columns.Add calls in GetTableSchema.
			' PK_Matricula was added first, so it is index 0. Adding, removing or reordering a
			' column there shifts the index of every column after it, and these accessors would
			' then return the wrong column.
			Return Schema.Columns(0)
		End Get
		End Property
		
		''' <summary>
		''' Index 1 is FK_Aluno, the second Add in GetTableSchema.
		''' </summary>
		Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(1)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumeroOrdemTurmaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(2)
		End Get
		End Property
		
		Public Shared ReadOnly Property EncarregadoEducacaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(3)
		End Get
		End Property
		
		Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
		Get
			' Index 4 is Observacoes.
			Return Schema.Columns(4)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairLivreColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(5)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairAlmocoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(6)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairTempoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(7)
		End Get
		End Property
		
		Public Shared ReadOnly Property TrabalhadorEstudanteColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(8)
		End Get
		End Property
		
		Public Shared ReadOnly Property EscalaoAseColumn() As TableSchema.TableColumn
		Get
			' Index 9 is EscalaoAse, the AnsiString column with MaxLength 50.
			Return Schema.Columns(9)
		End Get
		End Property
		
		Public Shared ReadOnly Property UsaTransporteColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(10)
		End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ContratoMEColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(11)
		End Get
		End Property
		
		Public Shared ReadOnly Property ZonaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(12)
		End Get
		End Property
		
		Public Shared ReadOnly Property TemComputadorColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(13)
		End Get
		End Property
		
		Public Shared ReadOnly Property TemInternetColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(14)
		End Get
		End Property
		
		Public Shared ReadOnly Property HorasApoioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(15)
		End Get
		End Property
		
		Public Shared ReadOnly Property AbandonouApoioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(16)
		End Get
		End Property
		
		Public Shared ReadOnly Property ActividadeOrientacaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(17)
		End Get
		End Property
		
		Public Shared ReadOnly Property HorasActividadeColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(18)
		End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
		Get
			' Index 19 is CreatedOn, the NOT NULL column with a database default.
			Return Schema.Columns(19)
		End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(20)
		End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
		Get
			' Index 21 is ModifiedOn, the other column with a database default.
			Return Schema.Columns(21)
		End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(22)
		End Get
		End Property
		
		Public Shared ReadOnly Property DataInicioContratoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(23)
		End Get
		End Property
		
		Public Shared ReadOnly Property EscalaoEIniciativasColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(24)
		End Get
		End Property
		
		Public Shared ReadOnly Property IDRegime_PatrocinioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(25)
		End Get
		End Property
		
		Public Shared ReadOnly Property EscolaEnsinoRegular_PatrocinioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(26)
		End Get
		End Property
		
		Public Shared ReadOnly Property Grau_PatrocinioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(27)
		End Get
		End Property
		
		Public Shared ReadOnly Property Capitacao_DesenvolvimentoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(28)
		End Get
		End Property
		
		Public Shared ReadOnly Property Encaminhamento_CooperacaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(29)
		End Get
		End Property
		
		Public Shared ReadOnly Property Inicio_CooperacaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(30)
		End Get
		End Property
		
		Public Shared ReadOnly Property Validade_CooperacaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(31)
		End Get
		End Property
		
		Public Shared ReadOnly Property Despacho50_2005Column() As TableSchema.TableColumn
		Get
			' Index 32 is Despacho50_2005.
			Return Schema.Columns(32)
		End Get
		End Property
		
		Public Shared ReadOnly Property EscalaoAbonoFamiliaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(33)
		End Get
		End Property
		
		Public Shared ReadOnly Property MatriculaActivaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(34)
		End Get
		End Property
		
		Public Shared ReadOnly Property AlunoComNEEColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(35)
		End Get
		End Property
		
		Public Shared ReadOnly Property DataMatriculaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(36)
		End Get
		End Property
		
		Public Shared ReadOnly Property RepresentantePaisColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(37)
		End Get
		End Property
		
		Public Shared ReadOnly Property DelegadoTurmaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(38)
		End Get
		End Property
		
		Public Shared ReadOnly Property SubDelegadoTurmaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(39)
		End Get
		End Property
		
		Public Shared ReadOnly Property Fk_AverbamentoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(40)
		End Get
		End Property
		
		Public Shared ReadOnly Property ExportarMISIColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(41)
		End Get
		End Property
		
		Public Shared ReadOnly Property ExtraColumn() As TableSchema.TableColumn
		Get
			' Index 42 is Extra, MaxLength 8000.
			Return Schema.Columns(42)
		End Get
		End Property
		
		Public Shared ReadOnly Property ExportarParaFSEColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(43)
		End Get
		End Property
		
		Public Shared ReadOnly Property CodigoMISI_NeeColumn() As TableSchema.TableColumn
		Get
			' Index 44 is the column named "CodigoMISI_NEE".
			Return Schema.Columns(44)
		End Get
		End Property
		
		Public Shared ReadOnly Property AlunoCEIColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(45)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairAcompanhadoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(46)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairFurosColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(47)
		End Get
		End Property
		
		Public Shared ReadOnly Property AutorizaSairIntervaloColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(48)
		End Get
		End Property
		
		Public Shared ReadOnly Property AlunoRepetenteColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(49)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumeroALPortalMatriculasColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(50)
		End Get
		End Property
		
		Public Shared ReadOnly Property HabilitacaoPrincipalSeNecessarioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(51)
		End Get
		End Property
		
		Public Shared ReadOnly Property DataAlteracaoEscalaoColumn() As TableSchema.TableColumn
		Get
			' Index 52 is DataAlteracaoEscalao, the last DateTime column.
			Return Schema.Columns(52)
		End Get
		End Property
		
		Public Shared ReadOnly Property AgrupadorDeMatriculaColumn() As TableSchema.TableColumn
		Get
			' Index 53 is the last of the 54 columns added in GetTableSchema.
			Return Schema.Columns(53)
		End Get
		End Property
		
#End Region	

		Public Sub SetPKValues()
		End Sub

		''' <summary>
		''' Saves only this row. The lines returned by LinhaMatriculaRecords are not saved with it.
		''' </summary>
		Public Sub DeepSave()
			' Calls the parameterless Save, so no identity name is passed, unlike Insert and
			' Update.
			Save()
		End Sub

	#Region "Columns Struct"
	''' <summary>
	''' Column-name strings passed to GetColumnValue, SetColumnValue and Where. Each value is the
	''' ColumnName given in GetTableSchema, not the member's own spelling. For example, Fk_Aluno
	''' holds "FK_Aluno" and CodigoMISI_Nee holds "CodigoMISI_NEE".
	''' </summary>
	Public Structure Columns
		
		 ''' <summary>
		 ''' A Visual Basic structure must declare at least one instance member variable. Every
		 ''' column name below is Shared, so this field is what satisfies that rule.
		 ''' </summary>
		 Dim x As Integer
		 
		 ''' <summary>
		 ''' Upper-case "PK" matches the ColumnName set in GetTableSchema, not the member's own
		 ''' spelling.
		 ''' </summary>
		 Public Shared Pk_Matricula As String = "PK_Matricula"
		 ''' <summary>
		 ''' Holds "FK_Aluno". Fk_Aluno, Fk_AlunoHasValue and the Fk_Aluno constructor example all
		 ''' look the column up through this string.
		 ''' </summary>
		 Public Shared Fk_Aluno As String = "FK_Aluno"
		 Public Shared NumeroOrdemTurma As String = "NumeroOrdemTurma"
		 Public Shared EncarregadoEducacao As String = "EncarregadoEducacao"
		 Public Shared Observacoes As String = "Observacoes"
		 Public Shared AutorizaSairLivre As String = "AutorizaSairLivre"
		 Public Shared AutorizaSairAlmoco As String = "AutorizaSairAlmoco"
		 Public Shared AutorizaSairTempo As String = "AutorizaSairTempo"
		 Public Shared TrabalhadorEstudante As String = "TrabalhadorEstudante"
		 Public Shared EscalaoAse As String = "EscalaoAse"
		 Public Shared UsaTransporte As String = "UsaTransporte"
		 ''' <summary>
		 ''' Holds "FK_ContratoME", which differs in case from the member name.
		 ''' </summary>
		 Public Shared Fk_ContratoME As String = "FK_ContratoME"
		 Public Shared Zona As String = "Zona"
		 Public Shared TemComputador As String = "TemComputador"
		 Public Shared TemInternet As String = "TemInternet"
		 Public Shared HorasApoio As String = "HorasApoio"
		 Public Shared AbandonouApoio As String = "AbandonouApoio"
		 Public Shared ActividadeOrientacao As String = "ActividadeOrientacao"
		 Public Shared HorasActividade As String = "HorasActividade"
		 Public Shared CreatedOn As String = "CreatedOn"
		 Public Shared CreatedBy As String = "CreatedBy"
		 Public Shared ModifiedOn As String = "ModifiedOn"
		 Public Shared ModifiedBy As String = "ModifiedBy"
		 Public Shared DataInicioContrato As String = "DataInicioContrato"
		 Public Shared EscalaoEIniciativas As String = "EscalaoEIniciativas"
		 Public Shared IDRegime_Patrocinio As String = "IDRegime_Patrocinio"
		 Public Shared EscolaEnsinoRegular_Patrocinio As String = "EscolaEnsinoRegular_Patrocinio"
		 Public Shared Grau_Patrocinio As String = "Grau_Patrocinio"
		 Public Shared Capitacao_Desenvolvimento As String = "Capitacao_Desenvolvimento"
		 Public Shared Encaminhamento_Cooperacao As String = "Encaminhamento_Cooperacao"
		 Public Shared Inicio_Cooperacao As String = "Inicio_Cooperacao"
		 Public Shared Validade_Cooperacao As String = "Validade_Cooperacao"
		 Public Shared Despacho50_2005 As String = "Despacho50_2005"
		 Public Shared EscalaoAbonoFamilia As String = "EscalaoAbonoFamilia"
		 Public Shared MatriculaActiva As String = "MatriculaActiva"
		 Public Shared AlunoComNEE As String = "AlunoComNEE"
		 Public Shared DataMatricula As String = "DataMatricula"
		 Public Shared RepresentantePais As String = "RepresentantePais"
		 Public Shared DelegadoTurma As String = "DelegadoTurma"
		 Public Shared SubDelegadoTurma As String = "SubDelegadoTurma"
		 ''' <summary>
		 ''' Holds "FK_Averbamento", which differs in case from the member name.
		 ''' </summary>
		 Public Shared Fk_Averbamento As String = "FK_Averbamento"
		 Public Shared ExportarMISI As String = "ExportarMISI"
		 Public Shared Extra As String = "Extra"
		 Public Shared ExportarParaFSE As String = "ExportarParaFSE"
		 ''' <summary>
		 ''' Holds "CodigoMISI_NEE"; the member and the property end in "Nee" instead.
		 ''' </summary>
		 Public Shared CodigoMISI_Nee As String = "CodigoMISI_NEE"
		 Public Shared AlunoCEI As String = "AlunoCEI"
		 Public Shared AutorizaSairAcompanhado As String = "AutorizaSairAcompanhado"
		 Public Shared AutorizaSairFuros As String = "AutorizaSairFuros"
		 Public Shared AutorizaSairIntervalo As String = "AutorizaSairIntervalo"
		 Public Shared AlunoRepetente As String = "AlunoRepetente"
		 Public Shared NumeroALPortalMatriculas As String = "NumeroALPortalMatriculas"
		 Public Shared HabilitacaoPrincipalSeNecessario As String = "HabilitacaoPrincipalSeNecessario"
		 Public Shared DataAlteracaoEscalao As String = "DataAlteracaoEscalao"
		 ''' <summary>
		 ''' Last entry; together with the 53 above it there are 54 names, one per column added in
		 ''' GetTableSchema.
		 ''' </summary>
		 Public Shared AgrupadorDeMatricula As String = "AgrupadorDeMatricula"
		
	End Structure
	
#End Region	
	End Class
End Namespace
