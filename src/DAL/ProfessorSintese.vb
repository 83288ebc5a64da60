' Maps rows of the dbo.P_ProfessorSinteses table to objects built on SubSonic's ActiveRecord, so
' callers can create, load, edit and save those rows without writing SQL. One schema description,
' stored in the shared BaseSchema, drives everything. Each constructor calls SetSQLProps first,
' the typed properties read and write values by the names in the Columns structure, and the
' ...Column accessors index that schema by position. Nullable integer and date columns appear
' twice: as a value that turns NULL into a default, and as a HasValue flag that sets or clears the
' NULL. The shared Insert and Update methods fill every column and save under the current user's
' name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' ActiveRecord class which wraps the P_ProfessorSinteses table.
	''' </summary>
	<Serializable()> _ 
	Public Class ProfessorSintese 
		Inherits ActiveRecord(Of ProfessorSintese)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Creates a blank record. The schema must exist before SetDefaults can fill column
		''' defaults. MarkNew comes last so that a later Save treats the object as a new row. The
		''' shared Insert method builds its item through this constructor.
		''' </summary>
		Public Sub New()
		  SetSQLProps()
		  InitSetDefaults()
		  MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one never calls SetDefaults. When
		''' useDatabaseDefaults is True it calls ForceDefaults instead. When it is False no defaults
		''' are applied at all, so columns stay unset until assigned. In both cases the object ends
		''' up marked new.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
		  SetSQLProps()
		  If useDatabaseDefaults Then
			  ForceDefaults()
        End If
			MarkNew()
        End Sub
				
		''' <summary>
		''' Wrapper used by the parameterless constructor and both loading constructors, so they
		''' apply SetDefaults the same way before their own assignments or loads.
		''' </summary>
		Private Sub InitSetDefaults()
		SetDefaults()
        End Sub
		
		
		''' <summary>
		''' Loads an existing row by primary key. For example, New ProfessorSintese(42) fetches the
		''' row whose PK_ProfessorSintese is 42. Defaults are applied before the load, so any column
		''' the load does not fill keeps its default. This constructor does not call MarkNew.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
		  SetSQLProps()
		  InitSetDefaults()
		  LoadByKey(keyID)
        End Sub
		
		''' <summary>
		''' Loads by any column instead of the key. columnName should be one of the strings in the
		''' Columns structure. For example, passing Columns.Fk_Turma with 7 looks for a row whose
		''' FK_Turma is 7. LoadByParam, not this constructor, decides which row is used when several
		''' match.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		  SetSQLProps()
		  InitSetDefaults()
		  LoadByParam(columnName,columnValue)
        End Sub
		
		''' <summary>
		''' Shared so that both the constructors and the shared Schema property can trigger schema
		''' setup. It only delegates to GetTableSchema, whose IsSchemaInitialized test turns repeat
		''' calls into no-ops.
		''' </summary>
		Protected Shared Sub SetSQLProps()
      GetTableSchema()
		End Sub
		
				
		''' <summary>
		''' Lazy entry point for the table description used by CreateQuery and by every ...Column
		''' accessor. If it is read before any instance has been constructed, it builds the schema
		''' itself. Later reads return the same shared object.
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
        ''' Does its work only when IsSchemaInitialized is false. It describes a new Table column by
        ''' column, stores it in BaseSchema and registers it with the provider. The order of the
        ''' Columns.Add calls is a contract: the Table Structure accessors fetch columns by index,
        ''' from 0 for PK_ProfessorSintese to 20 for Observacoes3Periodo. Inserting or reordering a
        ''' column here without renumbering those accessors makes them return the wrong column.
        ''' </summary>
        Private Shared Sub GetTableSchema()       
            If Not IsSchemaInitialized Then        
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("P_ProfessorSinteses", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The collection starts empty. Each block below creates one column tied to
                ' schemaTable and appends it, so add order equals column index.
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns
                
                Dim colvarPkProfessorSintese As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' Index 0 is the identity key. Because AutoIncrement is set, the database supplies
                ' the value. Insert therefore never assigns Pk_ProfessorSintese, while Update
                ' assigns it to choose the target row.
                colvarPkProfessorSintese.ColumnName = "PK_ProfessorSintese"
                colvarPkProfessorSintese.DataType = DbType.Int32
                colvarPkProfessorSintese.MaxLength = 0
                colvarPkProfessorSintese.AutoIncrement = True
                colvarPkProfessorSintese.IsNullable = False
                colvarPkProfessorSintese.IsPrimaryKey = True
                colvarPkProfessorSintese.IsForeignKey = False
                colvarPkProfessorSintese.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkProfessorSintese)
                
                ' Indexes 1 to 6 are the six FK_ integer columns, and all are nullable. None of
                ' them is flagged IsForeignKey in this schema, so it carries no relationship
                ' information for them.
                Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkProfessor.ColumnName = "FK_Professor"
                colvarFkProfessor.DataType = DbType.Int32
                colvarFkProfessor.MaxLength = 0
                colvarFkProfessor.AutoIncrement = False
                colvarFkProfessor.IsNullable = True
                colvarFkProfessor.IsPrimaryKey = False
                colvarFkProfessor.IsForeignKey = False
                colvarFkProfessor.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkProfessor)
                
                Dim colvarFkMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkMatricula.ColumnName = "FK_Matricula"
                colvarFkMatricula.DataType = DbType.Int32
                colvarFkMatricula.MaxLength = 0
                colvarFkMatricula.AutoIncrement = False
                colvarFkMatricula.IsNullable = True
                colvarFkMatricula.IsPrimaryKey = False
                colvarFkMatricula.IsForeignKey = False
                colvarFkMatricula.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkMatricula)
                
                Dim colvarFkLinhaMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkLinhaMatricula.ColumnName = "FK_LinhaMatricula"
                colvarFkLinhaMatricula.DataType = DbType.Int32
                colvarFkLinhaMatricula.MaxLength = 0
                colvarFkLinhaMatricula.AutoIncrement = False
                colvarFkLinhaMatricula.IsNullable = True
                colvarFkLinhaMatricula.IsPrimaryKey = False
                colvarFkLinhaMatricula.IsForeignKey = False
                colvarFkLinhaMatricula.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkLinhaMatricula)
                
                Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkTurma.ColumnName = "FK_Turma"
                colvarFkTurma.DataType = DbType.Int32
                colvarFkTurma.MaxLength = 0
                colvarFkTurma.AutoIncrement = False
                colvarFkTurma.IsNullable = True
                colvarFkTurma.IsPrimaryKey = False
                colvarFkTurma.IsForeignKey = False
                colvarFkTurma.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkTurma)
                
                Dim colvarFkOfertaTurno As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkOfertaTurno.ColumnName = "FK_OfertaTurno"
                colvarFkOfertaTurno.DataType = DbType.Int32
                colvarFkOfertaTurno.MaxLength = 0
                colvarFkOfertaTurno.AutoIncrement = False
                colvarFkOfertaTurno.IsNullable = True
                colvarFkOfertaTurno.IsPrimaryKey = False
                colvarFkOfertaTurno.IsForeignKey = False
                colvarFkOfertaTurno.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkOfertaTurno)
                
                Dim colvarFkDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkDisciplina.ColumnName = "FK_Disciplina"
                colvarFkDisciplina.DataType = DbType.Int32
                colvarFkDisciplina.MaxLength = 0
                colvarFkDisciplina.AutoIncrement = False
                colvarFkDisciplina.IsNullable = True
                colvarFkDisciplina.IsPrimaryKey = False
                colvarFkDisciplina.IsForeignKey = False
                colvarFkDisciplina.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkDisciplina)
                
                ' Indexes 7 to 12 hold a Dificuldade and an Estrategia text column for each of
                ' three periods. MaxLength Integer.MaxValue leaves them effectively unbounded,
                ' unlike the later text columns, which have fixed limits.
                Dim colvarDificuldade1Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDificuldade1Periodo.ColumnName = "Dificuldade1Periodo"
                colvarDificuldade1Periodo.DataType = DbType.AnsiString
                colvarDificuldade1Periodo.MaxLength = Integer.MaxValue
                colvarDificuldade1Periodo.AutoIncrement = False
                colvarDificuldade1Periodo.IsNullable = True
                colvarDificuldade1Periodo.IsPrimaryKey = False
                colvarDificuldade1Periodo.IsForeignKey = False
                colvarDificuldade1Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarDificuldade1Periodo)
                
                Dim colvarEstrategia1Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarEstrategia1Periodo.ColumnName = "Estrategia1Periodo"
                colvarEstrategia1Periodo.DataType = DbType.AnsiString
                colvarEstrategia1Periodo.MaxLength = Integer.MaxValue
                colvarEstrategia1Periodo.AutoIncrement = False
                colvarEstrategia1Periodo.IsNullable = True
                colvarEstrategia1Periodo.IsPrimaryKey = False
                colvarEstrategia1Periodo.IsForeignKey = False
                colvarEstrategia1Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarEstrategia1Periodo)
                
                Dim colvarDificuldade2Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDificuldade2Periodo.ColumnName = "Dificuldade2Periodo"
                colvarDificuldade2Periodo.DataType = DbType.AnsiString
                colvarDificuldade2Periodo.MaxLength = Integer.MaxValue
                colvarDificuldade2Periodo.AutoIncrement = False
                colvarDificuldade2Periodo.IsNullable = True
                colvarDificuldade2Periodo.IsPrimaryKey = False
                colvarDificuldade2Periodo.IsForeignKey = False
                colvarDificuldade2Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarDificuldade2Periodo)
                
                Dim colvarEstrategia2Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarEstrategia2Periodo.ColumnName = "Estrategia2Periodo"
                colvarEstrategia2Periodo.DataType = DbType.AnsiString
                colvarEstrategia2Periodo.MaxLength = Integer.MaxValue
                colvarEstrategia2Periodo.AutoIncrement = False
                colvarEstrategia2Periodo.IsNullable = True
                colvarEstrategia2Periodo.IsPrimaryKey = False
                colvarEstrategia2Periodo.IsForeignKey = False
                colvarEstrategia2Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarEstrategia2Periodo)
                
                Dim colvarDificuldade3Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDificuldade3Periodo.ColumnName = "Dificuldade3Periodo"
                colvarDificuldade3Periodo.DataType = DbType.AnsiString
                colvarDificuldade3Periodo.MaxLength = Integer.MaxValue
                colvarDificuldade3Periodo.AutoIncrement = False
                colvarDificuldade3Periodo.IsNullable = True
                colvarDificuldade3Periodo.IsPrimaryKey = False
                colvarDificuldade3Periodo.IsForeignKey = False
                colvarDificuldade3Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarDificuldade3Periodo)
                
                Dim colvarEstrategia3Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarEstrategia3Periodo.ColumnName = "Estrategia3Periodo"
                colvarEstrategia3Periodo.DataType = DbType.AnsiString
                colvarEstrategia3Periodo.MaxLength = Integer.MaxValue
                colvarEstrategia3Periodo.AutoIncrement = False
                colvarEstrategia3Periodo.IsNullable = True
                colvarEstrategia3Periodo.IsPrimaryKey = False
                colvarEstrategia3Periodo.IsForeignKey = False
                colvarEstrategia3Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarEstrategia3Periodo)
                
                ' Indexes 13 to 16 are the audit columns. Both date columns are nullable in the
                ' schema, but the Date properties read a NULL back as 1 January 1900.
                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)
                
                ' Both CreatedBy and ModifiedBy are limited to 50 characters, while the
                ' Observacoes columns allow 5000.
                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)
                
                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)
                
                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)
                
                ' Index 17 is a nullable integer handled like the FK_ columns above, with its own
                ' HasValue companion property.
                Dim colvarFkProfessorDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkProfessorDeleted.ColumnName = "FK_Professor_Deleted"
                colvarFkProfessorDeleted.DataType = DbType.Int32
                colvarFkProfessorDeleted.MaxLength = 0
                colvarFkProfessorDeleted.AutoIncrement = False
                colvarFkProfessorDeleted.IsNullable = True
                colvarFkProfessorDeleted.IsPrimaryKey = False
                colvarFkProfessorDeleted.IsForeignKey = False
                colvarFkProfessorDeleted.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkProfessorDeleted)
                
                ' Indexes 18 to 20 are three per-period observation columns capped at 5000
                ' characters, unlike the unbounded Dificuldade and Estrategia columns.
                Dim colvarObservacoes1Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarObservacoes1Periodo.ColumnName = "Observacoes1Periodo"
                colvarObservacoes1Periodo.DataType = DbType.AnsiString
                colvarObservacoes1Periodo.MaxLength = 5000
                colvarObservacoes1Periodo.AutoIncrement = False
                colvarObservacoes1Periodo.IsNullable = True
                colvarObservacoes1Periodo.IsPrimaryKey = False
                colvarObservacoes1Periodo.IsForeignKey = False
                colvarObservacoes1Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarObservacoes1Periodo)
                
                Dim colvarObservacoes2Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarObservacoes2Periodo.ColumnName = "Observacoes2Periodo"
                colvarObservacoes2Periodo.DataType = DbType.AnsiString
                colvarObservacoes2Periodo.MaxLength = 5000
                colvarObservacoes2Periodo.AutoIncrement = False
                colvarObservacoes2Periodo.IsNullable = True
                colvarObservacoes2Periodo.IsPrimaryKey = False
                colvarObservacoes2Periodo.IsForeignKey = False
                colvarObservacoes2Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarObservacoes2Periodo)
                
                Dim colvarObservacoes3Periodo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarObservacoes3Periodo.ColumnName = "Observacoes3Periodo"
                colvarObservacoes3Periodo.DataType = DbType.AnsiString
                colvarObservacoes3Periodo.MaxLength = 5000
                colvarObservacoes3Periodo.AutoIncrement = False
                colvarObservacoes3Periodo.IsNullable = True
                colvarObservacoes3Periodo.IsPrimaryKey = False
                colvarObservacoes3Periodo.IsForeignKey = False
                colvarObservacoes3Periodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarObservacoes3Periodo)
                
                ' BaseSchema is assigned before registration, so the shared Schema property sees
                ' the finished table. The provider then holds the same table under the name
                ' P_ProfessorSinteses, which lets queries built elsewhere find it by name.
                BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSinteses",schemaTable)
            End If
        End Sub
        
        ''' <summary>
        ''' Starts a SubSonic Query on this table. Going through Schema ensures the table
        ''' description is built even if no instance has been created yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
		
		#End Region
		
		#Region "Props"
		  
		''' <summary>
		''' The key is read as a plain Integer, not Integer?, matching its non-nullable schema
		''' definition. Update writes it before saving to pick the target row.
		''' </summary>
		<XmlAttribute("Pk_ProfessorSintese")> _
		Public Property Pk_ProfessorSintese() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSintese)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_ProfessorSintese, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_Professor reads as 0 through GetValueOrDefault, so a 0 here cannot
		''' distinguish a stored zero from a missing value; check Fk_ProfessorHasValue for that. The
		''' setter always stores a number and cannot write NULL. XmlSerializer uses this getter, so
		''' a NULL is serialized as 0.
		''' </summary>
		<XmlAttribute("Fk_Professor")> _
		Public Property Fk_Professor() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Professor).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Professor, value)
			End Set
		End Property
		
		''' <summary>
		''' Companion flag, excluded from XML. Reading it tests the raw Integer? for Nothing.
		''' Setting False writes NULL. Setting True writes 0 only when the column is currently NULL,
		''' and otherwise keeps the existing number. Example: with FK_Professor NULL, setting True
		''' stores 0 and Fk_Professor reads 0. Setting the flag back to False stores NULL again;
		''' Fk_Professor still reads 0, but this flag now reads False.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_Professor) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    ' The current raw value is captured first so that the True branch can tell whether
			    ' a number is already present.
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
				If Not (value) Then
					SetColumnValue(Columns.Fk_Professor, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_Professor, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' Same rules as Fk_Professor: a NULL in FK_Matricula reads as 0, and the setter always
		''' stores a number.
		''' </summary>
		<XmlAttribute("Fk_Matricula")> _
		Public Property Fk_Matricula() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Matricula).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Matricula, value)
			End Set
		End Property
		
		''' <summary>
		''' Same set and clear rules as Fk_ProfessorHasValue, applied to FK_Matricula. This is the
		''' only way to clear that column through this class.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MatriculaHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_Matricula) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
				If Not (value) Then
					SetColumnValue(Columns.Fk_Matricula, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_Matricula, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_LinhaMatricula reads as 0. Pair this property with
		''' Fk_LinhaMatriculaHasValue when 0 and missing must be told apart.
		''' </summary>
		<XmlAttribute("Fk_LinhaMatricula")> _
		Public Property Fk_LinhaMatricula() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_LinhaMatricula, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears FK_LinhaMatricula to NULL. True puts 0 into the column only when it is
		''' NULL.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_LinhaMatriculaHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatricula)
				If Not (value) Then
					SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_LinhaMatricula, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_Turma reads as 0, and assigning any Integer, including 0, makes the column
		''' non-NULL.
		''' </summary>
		<XmlAttribute("Fk_Turma")> _
		Public Property Fk_Turma() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Turma).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Turma, value)
			End Set
		End Property
		
		''' <summary>
		''' Same flag behaviour for FK_Turma. Setting True on a NULL column stores 0, which Fk_Turma
		''' already reported, so the visible number stays the same while the column stops being
		''' NULL.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_TurmaHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_Turma) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
				If Not (value) Then
					SetColumnValue(Columns.Fk_Turma, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_Turma, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_OfertaTurno reads as 0. Fk_OfertaTurnoHasValue shows whether a value is
		''' actually stored.
		''' </summary>
		<XmlAttribute("Fk_OfertaTurno")> _
		Public Property Fk_OfertaTurno() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_OfertaTurno, value)
			End Set
		End Property
		
		''' <summary>
		''' False writes NULL to FK_OfertaTurno. True writes 0 only if the column was NULL.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_OfertaTurnoHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_OfertaTurno)
				If Not (value) Then
					SetColumnValue(Columns.Fk_OfertaTurno, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_OfertaTurno, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_Disciplina reads as 0, and the setter can only store numbers.
		''' </summary>
		<XmlAttribute("Fk_Disciplina")> _
		Public Property Fk_Disciplina() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Disciplina).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Disciplina, value)
			End Set
		End Property
		
		''' <summary>
		''' Clears or fills FK_Disciplina by the same rules as the other integer HasValue flags.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_DisciplinaHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_Disciplina) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
				If Not (value) Then
					SetColumnValue(Columns.Fk_Disciplina, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_Disciplina, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' The text columns pass values straight through. There is no default substitution and no
		''' check against the schema's MaxLength, so Nothing stays Nothing and an empty string stays
		''' empty.
		''' </summary>
		<XmlAttribute("Dificuldade1Periodo")> _
		Public Property Dificuldade1Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Dificuldade1Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Dificuldade1Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Estrategia1Periodo")> _
		Public Property Estrategia1Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Estrategia1Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Estrategia1Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Dificuldade2Periodo")> _
		Public Property Dificuldade2Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Dificuldade2Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Dificuldade2Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Estrategia2Periodo")> _
		Public Property Estrategia2Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Estrategia2Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Estrategia2Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Dificuldade3Periodo")> _
		Public Property Dificuldade3Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Dificuldade3Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Dificuldade3Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Estrategia3Periodo")> _
		Public Property Estrategia3Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Estrategia3Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Estrategia3Periodo, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL reads as 1 January 1900, not Date.MinValue, so a caller that compares with
		''' MinValue will not detect a missing date; use CreatedOnHasValue instead. XmlSerializer
		''' writes that 1900 date when the column is NULL.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As Date
			Get
				Return GetColumnValue(Of Date?)(Columns.CreatedOn).GetValueOrDefault(New DateTime(1900,1,1))
			End Get
			Set(ByVal value As Date)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True on a NULL CreatedOn stores 1 January 1900, the same date the getter already
		''' reports for NULL. The visible value therefore does not change, but the column stops
		''' being NULL. Setting False writes NULL, whatever date was stored.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Date?)(Columns.CreatedOn) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
				If Not (value) Then
					SetColumnValue(Columns.CreatedOn, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))	
				End If
			End Set
		End Property
		  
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
		''' Same NULL-to-1900 rule as CreatedOn, applied to ModifiedOn.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As Date
			Get
				Return GetColumnValue(Of Date?)(Columns.ModifiedOn).GetValueOrDefault(New DateTime(1900,1,1))
			End Get
			Set(ByVal value As Date)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears ModifiedOn to NULL. True stores 1 January 1900 only when the column was
		''' NULL, and otherwise keeps the existing date.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Date?)(Columns.ModifiedOn) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				If Not (value) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))	
				End If
			End Set
		End Property
		  
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		  
		''' <summary>
		''' A NULL in FK_Professor_Deleted reads as 0, just like the FK_ columns.
		''' </summary>
		<XmlAttribute("Fk_Professor_Deleted")> _
		Public Property Fk_Professor_Deleted() As Integer
			Get
				Return GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted).GetValueOrDefault()
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Professor_Deleted, value)
			End Set
		End Property
		
		''' <summary>
		''' Sets or clears the NULL in FK_Professor_Deleted by the same rules as the other integer
		''' flags.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_Professor_DeletedHasValue() As Boolean
			Get
			    Return Not GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted) Is Nothing
			End Get
			Set(ByVal value As Boolean)				
			    Dim param As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted)
				If Not (value) Then
					SetColumnValue(Columns.Fk_Professor_Deleted, Nothing)	
				ElseIf value = True And Not param.HasValue Then
					SetColumnValue(Columns.Fk_Professor_Deleted, 0)	
				End If
			End Set
		End Property
		  
		''' <summary>
		''' The schema caps this column at 5000 characters, but the setter does not enforce that
		''' cap.
		''' </summary>
		<XmlAttribute("Observacoes1Periodo")> _
		Public Property Observacoes1Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Observacoes1Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Observacoes1Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Observacoes2Periodo")> _
		Public Property Observacoes2Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Observacoes2Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Observacoes2Periodo, value)
			End Set
		End Property
		  
		<XmlAttribute("Observacoes3Periodo")> _
		Public Property Observacoes3Periodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Observacoes3Periodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Observacoes3Periodo, value)
			End Set
		End Property
		
		#End Region
		
		
		
		#Region "Inserting a record"
		
	''' <summary>
	''' Inserts a record, can be used with the Object Data Source
	''' </summary>
	''' <param name="varFk_Professor">A Integer, mapped to the FK_Professor column.</param>
	''' <param name="varFk_Matricula">A Integer, mapped to the FK_Matricula column.</param>
	''' <param name="varFk_LinhaMatricula">A Integer, mapped to the FK_LinhaMatricula column.</param>
	''' <param name="varFk_Turma">A Integer, mapped to the FK_Turma column.</param>
	''' <param name="varFk_OfertaTurno">A Integer, mapped to the FK_OfertaTurno column.</param>
	''' <param name="varFk_Disciplina">A Integer, mapped to the FK_Disciplina column.</param>
	''' <param name="varDificuldade1Periodo">A String, mapped to the Dificuldade1Periodo column.</param>
	''' <param name="varEstrategia1Periodo">A String, mapped to the Estrategia1Periodo column.</param>
	''' <param name="varDificuldade2Periodo">A String, mapped to the Dificuldade2Periodo column.</param>
	''' <param name="varEstrategia2Periodo">A String, mapped to the Estrategia2Periodo column.</param>
	''' <param name="varDificuldade3Periodo">A String, mapped to the Dificuldade3Periodo column.</param>
	''' <param name="varEstrategia3Periodo">A String, mapped to the Estrategia3Periodo column.</param>
	''' <param name="varCreatedOn">A Date, mapped to the CreatedOn column.</param>
	''' <param name="varCreatedBy">A String, mapped to the CreatedBy column.</param>
	''' <param name="varModifiedOn">A Date, mapped to the ModifiedOn column.</param>
	''' <param name="varModifiedBy">A String, mapped to the ModifiedBy column.</param>
	''' <param name="varFk_Professor_Deleted">A Integer, mapped to the FK_Professor_Deleted column.</param>
	''' <param name="varObservacoes1Periodo">A String, mapped to the Observacoes1Periodo column.</param>
	''' <param name="varObservacoes2Periodo">A String, mapped to the Observacoes2Periodo column.</param>
	''' <param name="varObservacoes3Periodo">A String, mapped to the Observacoes3Periodo column.</param>
	Public Shared Sub Insert( _
	  ByVal varFk_Professor As Integer, _
	  ByVal varFk_Matricula As Integer, _
	  ByVal varFk_LinhaMatricula As Integer, _
	  ByVal varFk_Turma As Integer, _
	  ByVal varFk_OfertaTurno As Integer, _
	  ByVal varFk_Disciplina As Integer, _
	  ByVal varDificuldade1Periodo As String, _
	  ByVal varEstrategia1Periodo As String, _
	  ByVal varDificuldade2Periodo As String, _
	  ByVal varEstrategia2Periodo As String, _
	  ByVal varDificuldade3Periodo As String, _
	  ByVal varEstrategia3Periodo As String, _
	    ByVal varCreatedOn As Date, _
	  ByVal varCreatedBy As String, _
	    ByVal varModifiedOn As Date, _
	  ByVal varModifiedBy As String, _
	  ByVal varFk_Professor_Deleted As Integer, _
	  ByVal varObservacoes1Periodo As String, _
	  ByVal varObservacoes2Periodo As String, _
	  ByVal varObservacoes3Periodo As String _
	)
		' Uses the parameterless constructor, so defaults are applied and the object is marked new
		' before the assignments below overwrite them. The key is not assigned, because the schema
		' marks it AutoIncrement.
		Dim item As New ProfessorSintese()
		
		' Every Integer and Date argument goes through a value setter, so Insert can never leave a
		' nullable column NULL. Passing 0 stores 0, and any date, including 1 January 1900, is
		' stored exactly as given.
		item.Fk_Professor = varFk_Professor
		
		item.Fk_Matricula = varFk_Matricula
		
		item.Fk_LinhaMatricula = varFk_LinhaMatricula
		
		item.Fk_Turma = varFk_Turma
		
		item.Fk_OfertaTurno = varFk_OfertaTurno
		
		item.Fk_Disciplina = varFk_Disciplina
		
		item.Dificuldade1Periodo = varDificuldade1Periodo
		
		item.Estrategia1Periodo = varEstrategia1Periodo
		
		item.Dificuldade2Periodo = varDificuldade2Periodo
		
		item.Estrategia2Periodo = varEstrategia2Periodo
		
		item.Dificuldade3Periodo = varDificuldade3Periodo
		
		item.Estrategia3Periodo = varEstrategia3Periodo
		
		' The audit dates come from the caller rather than being computed here, so CreatedOn and
		' ModifiedOn hold whatever the caller passes.
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.Fk_Professor_Deleted = varFk_Professor_Deleted
		
		item.Observacoes1Periodo = varObservacoes1Periodo
		
		item.Observacoes2Periodo = varObservacoes2Periodo
		
		item.Observacoes3Periodo = varObservacoes3Periodo
	
		' When running inside an ASP.NET request, the name handed to Save comes from the request's
		' user. Otherwise it comes from the thread's current principal. Both branches read
		' Identity.Name directly, so a user or principal must be attached before calling.
		If Not System.Web.HttpContext.Current Is Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
		
	#End Region
	
	
	
	#Region "Updating a record"
	
	''' <summary>
	''' Updates a record, can be used with the Object Data Source
	''' </summary>
	''' <param name="varPk_ProfessorSintese">A Integer, mapped to the PK_ProfessorSintese column.</param>
	''' <param name="varFk_Professor">A Integer, mapped to the FK_Professor column.</param>
	''' <param name="varFk_Matricula">A Integer, mapped to the FK_Matricula column.</param>
	''' <param name="varFk_LinhaMatricula">A Integer, mapped to the FK_LinhaMatricula column.</param>
	''' <param name="varFk_Turma">A Integer, mapped to the FK_Turma column.</param>
	''' <param name="varFk_OfertaTurno">A Integer, mapped to the FK_OfertaTurno column.</param>
	''' <param name="varFk_Disciplina">A Integer, mapped to the FK_Disciplina column.</param>
	''' <param name="varDificuldade1Periodo">A String, mapped to the Dificuldade1Periodo column.</param>
	''' <param name="varEstrategia1Periodo">A String, mapped to the Estrategia1Periodo column.</param>
	''' <param name="varDificuldade2Periodo">A String, mapped to the Dificuldade2Periodo column.</param>
	''' <param name="varEstrategia2Periodo">A String, mapped to the Estrategia2Periodo column.</param>
	''' <param name="varDificuldade3Periodo">A String, mapped to the Dificuldade3Periodo column.</param>
	''' <param name="varEstrategia3Periodo">A String, mapped to the Estrategia3Periodo column.</param>
	''' <param name="varCreatedOn">A Date, mapped to the CreatedOn column.</param>
	''' <param name="varCreatedBy">A String, mapped to the CreatedBy column.</param>
	''' <param name="varModifiedOn">A Date, mapped to the ModifiedOn column.</param>
	''' <param name="varModifiedBy">A String, mapped to the ModifiedBy column.</param>
	''' <param name="varFk_Professor_Deleted">A Integer, mapped to the FK_Professor_Deleted column.</param>
	''' <param name="varObservacoes1Periodo">A String, mapped to the Observacoes1Periodo column.</param>
	''' <param name="varObservacoes2Periodo">A String, mapped to the Observacoes2Periodo column.</param>
	''' <param name="varObservacoes3Periodo">A String, mapped to the Observacoes3Periodo column.</param>
	Public Shared Sub Update( _
	  ByVal varPk_ProfessorSintese As Integer, _
	  ByVal varFk_Professor As Integer, _
	  ByVal varFk_Matricula As Integer, _
	  ByVal varFk_LinhaMatricula As Integer, _
	  ByVal varFk_Turma As Integer, _
	  ByVal varFk_OfertaTurno As Integer, _
	  ByVal varFk_Disciplina As Integer, _
	  ByVal varDificuldade1Periodo As String, _
	  ByVal varEstrategia1Periodo As String, _
	  ByVal varDificuldade2Periodo As String, _
	  ByVal varEstrategia2Periodo As String, _
	  ByVal varDificuldade3Periodo As String, _
	  ByVal varEstrategia3Periodo As String, _
	    ByVal varCreatedOn As Date, _
	  ByVal varCreatedBy As String, _
	    ByVal varModifiedOn As Date, _
	  ByVal varModifiedBy As String, _
	  ByVal varFk_Professor_Deleted As Integer, _
	  ByVal varObservacoes1Periodo As String, _
	  ByVal varObservacoes2Periodo As String, _
	  ByVal varObservacoes3Periodo As String _
	)
		' Builds a detached object instead of loading the row first. Nothing stored in the row is
		' read back: every column, including CreatedOn and CreatedBy, is replaced by the
		' arguments. Nullable columns receive 0 or the given date rather than keeping a NULL.
		Dim item As New ProfessorSintese()
		
		' The key picks which row is written. It must be the PK_ProfessorSintese of an existing
		' row.
		item.Pk_ProfessorSintese = varPk_ProfessorSintese
		
		item.Fk_Professor = varFk_Professor
		
		item.Fk_Matricula = varFk_Matricula
		
		item.Fk_LinhaMatricula = varFk_LinhaMatricula
		
		item.Fk_Turma = varFk_Turma
		
		item.Fk_OfertaTurno = varFk_OfertaTurno
		
		item.Fk_Disciplina = varFk_Disciplina
		
		item.Dificuldade1Periodo = varDificuldade1Periodo
		
		item.Estrategia1Periodo = varEstrategia1Periodo
		
		item.Dificuldade2Periodo = varDificuldade2Periodo
		
		item.Estrategia2Periodo = varEstrategia2Periodo
		
		item.Dificuldade3Periodo = varDificuldade3Periodo
		
		item.Estrategia3Periodo = varEstrategia3Periodo
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.Fk_Professor_Deleted = varFk_Professor_Deleted
		
		item.Observacoes1Periodo = varObservacoes1Periodo
		
		item.Observacoes2Periodo = varObservacoes2Periodo
		
		item.Observacoes3Periodo = varObservacoes3Periodo
	    ' The parameterless constructor marked the object new. Setting IsNew to False after the
	    ' assignments makes Save treat it as the existing row identified by the key.
	    item.IsNew = False
	    ' Chooses the user name the same way Insert does, from the web request's user or else the
	    ' thread principal.
	    If Not System.Web.HttpContext.Current Is Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	#End Region
	
	
	
	#Region "Table Structure"

    ''' <summary>
    ''' Position-based accessor: index 0 is the first column added in GetTableSchema. Every accessor
    ''' below relies on the same add order, so any schema change requires renumbering them together.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorSinteseColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is the first of the six FK_ columns, which occupy indexes 1 through 6.
            Return Schema.Columns(1)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_OfertaTurnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
			
    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
			
    ''' <summary>
    ''' Index 7 follows the key and the six FK_ columns (1 + 6 = 7).
    ''' </summary>
    Public Shared ReadOnly Property Dificuldade1PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
			
    Public Shared ReadOnly Property Estrategia1PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
			
    Public Shared ReadOnly Property Dificuldade2PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
			
    Public Shared ReadOnly Property Estrategia2PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
			
    ''' <summary>
    ''' Index 11 is the fifth per-period text column, counting from index 7 (7 + 4 = 11).
    ''' </summary>
    Public Shared ReadOnly Property Dificuldade3PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property
			
    Public Shared ReadOnly Property Estrategia3PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property
			
    ''' <summary>
    ''' Index 13 comes after the key, the six FK_ columns and the six Dificuldade and Estrategia
    ''' columns (1 + 6 + 6 = 13).
    ''' </summary>
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property
			
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property
			
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property
			
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property
			
    ''' <summary>
    ''' Index 17 is the first column after the four audit columns that start at 13 (13 + 4 = 17).
    ''' </summary>
    Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property
			
    Public Shared ReadOnly Property Observacoes1PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property
			
    Public Shared ReadOnly Property Observacoes2PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property
			
    ''' <summary>
    ''' Index 20 is the last of the 21 columns, so Schema.Columns has no index 21.
    ''' </summary>
    Public Shared ReadOnly Property Observacoes3PeriodoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property
			
    #End Region	
    
    #Region "Columns Struct"
    ''' <summary>
    ''' Holds the exact column-name strings that the property getters and setters pass as keys. Each
    ''' value must match the ColumnName set in GetTableSchema, even where the property name differs
    ''' in case. For example, the field Pk_ProfessorSintese holds the string PK_ProfessorSintese.
    ''' </summary>
    Public Structure Columns
		
		 ''' <summary>
		 ''' Visual Basic requires a Structure to declare at least one instance member, and every
		 ''' name below is Shared, so this field satisfies that rule.
		 ''' </summary>
		 Dim x As Integer
		 ''' <summary>
		 ''' These fields are Shared but not ReadOnly. Assigning to one would change the key that
		 ''' every property uses for that column, process-wide.
		 ''' </summary>
		 Public Shared Pk_ProfessorSintese As String = "PK_ProfessorSintese"
		 Public Shared Fk_Professor As String = "FK_Professor"
		 Public Shared Fk_Matricula As String = "FK_Matricula"
		 Public Shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
		 Public Shared Fk_Turma As String = "FK_Turma"
		 Public Shared Fk_OfertaTurno As String = "FK_OfertaTurno"
		 Public Shared Fk_Disciplina As String = "FK_Disciplina"
		 Public Shared Dificuldade1Periodo As String = "Dificuldade1Periodo"
		 Public Shared Estrategia1Periodo As String = "Estrategia1Periodo"
		 Public Shared Dificuldade2Periodo As String = "Dificuldade2Periodo"
		 Public Shared Estrategia2Periodo As String = "Estrategia2Periodo"
		 Public Shared Dificuldade3Periodo As String = "Dificuldade3Periodo"
		 Public Shared Estrategia3Periodo As String = "Estrategia3Periodo"
		 Public Shared CreatedOn As String = "CreatedOn"
		 Public Shared CreatedBy As String = "CreatedBy"
		 Public Shared ModifiedOn As String = "ModifiedOn"
		 Public Shared ModifiedBy As String = "ModifiedBy"
		 ''' <summary>
		 ''' The string keeps the column's underscores and uppercase FK exactly as declared in the
		 ''' schema, while the field name uses Fk.
		 ''' </summary>
		 Public Shared Fk_Professor_Deleted As String = "FK_Professor_Deleted"
		 Public Shared Observacoes1Periodo As String = "Observacoes1Periodo"
		 Public Shared Observacoes2Periodo As String = "Observacoes2Periodo"
		 Public Shared Observacoes3Periodo As String = "Observacoes3Periodo"
		
	End Structure
	
	#End Region
	
End Class
End Namespace
