' Maps rows of the C_MatrizCurricular table to objects on top of SubSonic's ActiveRecord base. A
' shared table schema, built once, describes the thirteen columns. Typed properties read and write
' values through GetColumnValue and SetColumnValue, and shared helpers fill a record and save it
' in one call. Every constructor calls SetSQLProps first, so the schema exists before any column
' is touched. Nullable columns get a pair of properties: a plain one that turns a null into a
' fixed placeholder, and a HasValue flag that can test for the null or force it. Parent rows are
' fetched by key on each access, while child collections are loaded once and cached.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic

Imports SubSonic
Imports System.ComponentModel
Imports System.Web


Namespace DAL

	''' <summary>
	''' An ActiveRecord class which wraps the C_MatrizCurricular table.
	''' </summary>
    <Serializable()> _
	Public Class MatrizCurricular
		Inherits ActiveRecord(Of MatrizCurricular)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Creates an unsaved record: the schema is built first, then SetDefaults fills in column
		''' defaults, and MarkNew flags the object so a later Save inserts it instead of updating
		''' it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one skips SetDefaults. When
		''' useDatabaseDefaults is True it calls ForceDefaults instead, and when it is False no
		''' default step runs at all before MarkNew.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub

		''' <summary>
		''' Single place the parameterless and loading constructors go through to apply column
		''' defaults.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
        End Sub
		
		''' <summary>
		''' Loads the row whose primary key, PK_MatrizCurricular, equals keyID, after building the
		''' schema and applying defaults.
		''' </summary>
		Public Sub New(keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Loads the record where columnName equals columnValue; columnName is a database column
		''' name, such as the values in the Columns structure.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Called at the start of every constructor and by Schema. It only delegates to
		''' GetTableSchema, whose guard makes repeated calls do nothing.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Shared entry point to the table definition. If BaseSchema is not yet set, it triggers
		''' the build, so CreateQuery and the *Column accessors work before any instance exists.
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
			' The IsSchemaInitialized guard makes the build run only once; later calls leave
			' BaseSchema and the provider registration as they are.
			If Not IsSchemaInitialized Then        
				'Schema declaration
				Dim schemaTable as New TableSchema.Table("C_MatrizCurricular", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' Column order matters here. Each Add appends in sequence, and the shared *Column
				' properties read Schema.Columns by index 0 to 12, so inserting or reordering a
				' column shifts every one of them.
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns
				
				Dim colvarPkMatrizCurricular As New TableSchema.TableColumn(schemaTable)
				colvarPkMatrizCurricular.ColumnName = "PK_MatrizCurricular"
				colvarPkMatrizCurricular.DataType = DbType.Int32
				colvarPkMatrizCurricular.MaxLength = 0
				' The key is generated by the database as an identity, so it is not a value to
				' supply when inserting.
				colvarPkMatrizCurricular.AutoIncrement = true
				colvarPkMatrizCurricular.IsNullable = false
				colvarPkMatrizCurricular.IsPrimaryKey = true
				colvarPkMatrizCurricular.IsForeignKey = false
				colvarPkMatrizCurricular.IsReadOnly = false
				
				schemaTable.Columns.Add(colvarPkMatrizCurricular)
				
				Dim colvarFkCurso As New TableSchema.TableColumn(schemaTable)
				colvarFkCurso.ColumnName = "FK_Curso"
				colvarFkCurso.DataType = DbType.Int32
				colvarFkCurso.MaxLength = 0
				colvarFkCurso.AutoIncrement = false
				colvarFkCurso.IsNullable = false
				colvarFkCurso.IsPrimaryKey = false
				colvarFkCurso.IsForeignKey = true
				colvarFkCurso.IsReadOnly = false
				' ForeignKeyTableName records the parent table of the relation; the Curso property
				' resolves the same key through Curso.FetchByID.
				colvarFkCurso.ForeignKeyTableName = "C_Curso"
				schemaTable.Columns.Add(colvarFkCurso)
				
				Dim colvarOrdem As New TableSchema.TableColumn(schemaTable)
				colvarOrdem.ColumnName = "Ordem"
				colvarOrdem.DataType = DbType.Int32
				colvarOrdem.MaxLength = 0
				colvarOrdem.AutoIncrement = false
				colvarOrdem.IsNullable = false
				colvarOrdem.IsPrimaryKey = false
				colvarOrdem.IsForeignKey = false
				colvarOrdem.IsReadOnly = false
				
				schemaTable.Columns.Add(colvarOrdem)
				
				Dim colvarCargaHorariaTotal As New TableSchema.TableColumn(schemaTable)
				colvarCargaHorariaTotal.ColumnName = "CargaHorariaTotal"
				' Double and nullable, which is why its property pair maps a null to 0 and exposes
				' CargaHorariaTotalHasValue.
				colvarCargaHorariaTotal.DataType = DbType.Double
				colvarCargaHorariaTotal.MaxLength = 0
				colvarCargaHorariaTotal.AutoIncrement = false
				colvarCargaHorariaTotal.IsNullable = true
				colvarCargaHorariaTotal.IsPrimaryKey = false
				colvarCargaHorariaTotal.IsForeignKey = false
				colvarCargaHorariaTotal.IsReadOnly = false
				
				schemaTable.Columns.Add(colvarCargaHorariaTotal)
				
				Dim colvarFkDisciplina As New TableSchema.TableColumn(schemaTable)
				colvarFkDisciplina.ColumnName = "FK_Disciplina"
				colvarFkDisciplina.DataType = DbType.Int32
				colvarFkDisciplina.MaxLength = 0
				colvarFkDisciplina.AutoIncrement = false
				colvarFkDisciplina.IsNullable = false
				colvarFkDisciplina.IsPrimaryKey = false
				colvarFkDisciplina.IsForeignKey = true
				colvarFkDisciplina.IsReadOnly = false
				colvarFkDisciplina.ForeignKeyTableName = "C_Disciplina"
				schemaTable.Columns.Add(colvarFkDisciplina)
				
				Dim colvarFkGrupoOpcaoDisciplinar As New TableSchema.TableColumn(schemaTable)
				colvarFkGrupoOpcaoDisciplinar.ColumnName = "FK_GrupoOpcaoDisciplinar"
				colvarFkGrupoOpcaoDisciplinar.DataType = DbType.Int32
				colvarFkGrupoOpcaoDisciplinar.MaxLength = 0
				colvarFkGrupoOpcaoDisciplinar.AutoIncrement = false
				' The only nullable foreign key of the five; its property pair handles the null
				' case.
				colvarFkGrupoOpcaoDisciplinar.IsNullable = true
				colvarFkGrupoOpcaoDisciplinar.IsPrimaryKey = false
				colvarFkGrupoOpcaoDisciplinar.IsForeignKey = true
				colvarFkGrupoOpcaoDisciplinar.IsReadOnly = false
				colvarFkGrupoOpcaoDisciplinar.ForeignKeyTableName = "C_GrupoOpcaoDisciplinar"
				schemaTable.Columns.Add(colvarFkGrupoOpcaoDisciplinar)
				
				Dim colvarFkComponenteFormacao As New TableSchema.TableColumn(schemaTable)
				colvarFkComponenteFormacao.ColumnName = "FK_ComponenteFormacao"
				colvarFkComponenteFormacao.DataType = DbType.Int32
				colvarFkComponenteFormacao.MaxLength = 0
				colvarFkComponenteFormacao.AutoIncrement = false
				colvarFkComponenteFormacao.IsNullable = false
				colvarFkComponenteFormacao.IsPrimaryKey = false
				colvarFkComponenteFormacao.IsForeignKey = true
				colvarFkComponenteFormacao.IsReadOnly = false
				colvarFkComponenteFormacao.ForeignKeyTableName = "C_ComponenteFormacao"
				schemaTable.Columns.Add(colvarFkComponenteFormacao)
				
				Dim colvarTemAvaliacaoExterna As New TableSchema.TableColumn(schemaTable)
				colvarTemAvaliacaoExterna.ColumnName = "TemAvaliacaoExterna"
				colvarTemAvaliacaoExterna.DataType = DbType.Boolean
				colvarTemAvaliacaoExterna.MaxLength = 0
				colvarTemAvaliacaoExterna.AutoIncrement = false
				colvarTemAvaliacaoExterna.IsNullable = false
				colvarTemAvaliacaoExterna.IsPrimaryKey = false
				colvarTemAvaliacaoExterna.IsForeignKey = false
				colvarTemAvaliacaoExterna.IsReadOnly = false
				' SQL Server default expression for 0, that is False, used when the database
				' supplies the value.
				colvarTemAvaliacaoExterna.DefaultSetting = "((0))"
				schemaTable.Columns.Add(colvarTemAvaliacaoExterna)
				
				Dim colvarFkTipoAvaliacao As New TableSchema.TableColumn(schemaTable)
				colvarFkTipoAvaliacao.ColumnName = "FK_TipoAvaliacao"
				colvarFkTipoAvaliacao.DataType = DbType.Int32
				colvarFkTipoAvaliacao.MaxLength = 0
				colvarFkTipoAvaliacao.AutoIncrement = false
				colvarFkTipoAvaliacao.IsNullable = false
				colvarFkTipoAvaliacao.IsPrimaryKey = false
				colvarFkTipoAvaliacao.IsForeignKey = true
				colvarFkTipoAvaliacao.IsReadOnly = false
				' Carries a database default of 0 even though it is also a non-nullable foreign
				' key to C_TipoAvaliacao.
				colvarFkTipoAvaliacao.DefaultSetting = "((0))"
				colvarFkTipoAvaliacao.ForeignKeyTableName = "C_TipoAvaliacao"
				schemaTable.Columns.Add(colvarFkTipoAvaliacao)
				
				Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				' (getdate()) is the SQL Server current date-time default; CreatedOn and
				' ModifiedOn both carry it.
				colvarCreatedOn.DefaultSetting = "(getdate())"
				schemaTable.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' AnsiString with MaxLength 50 describes a non-Unicode column of at most 50
				' characters; ModifiedBy has the same shape.
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
				
				schemaTable.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
				colvarModifiedOn.DefaultSetting = "(getdate())"
				schemaTable.Columns.Add(colvarModifiedOn)
				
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
				
				' BaseSchema is assigned before the provider registration, so the Schema property
				' returns this table as soon as it is built.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("C_MatrizCurricular",schemaTable)
			End If
		End Sub
		
		''' <summary>
		''' Starts a SubSonic Query bound to this table's schema, building the schema first if
		''' needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		  
		''' <summary>
		''' Each plain property reads and writes the base class column store through the names in
		''' the Columns structure. The XmlAttribute makes it serialise as an attribute.
		''' </summary>
		<XmlAttribute("Pk_MatrizCurricular")> _
		Public Property Pk_MatrizCurricular As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Pk_MatrizCurricular)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Pk_MatrizCurricular, value)
            
		End Set
		End Property
		
		<XmlAttribute("Fk_Curso")> _
		Public Property Fk_Curso As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Fk_Curso)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_Curso, value)
            
		End Set
		End Property
		
		<XmlAttribute("Ordem")> _
		Public Property Ordem As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Ordem)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Ordem, value)
            
		End Set
		End Property
		
		<XmlAttribute("CargaHorariaTotal")> _
		Public Property CargaHorariaTotal As Double
		Get
			' Read as Double? so that a database null becomes 0. A null CargaHorariaTotal reads as
			' 0 with CargaHorariaTotalHasValue False, and a stored 0 also reads as 0, so only the
			' HasValue property tells the two apart.
			Dim resultValue = GetColumnValue(Of Double?)(Columns.CargaHorariaTotal)
			If Not resultValue.HasValue Then
				Return 0
			Else
				Return resultValue.Value
			End If
		End Get
		Set(value As Double)
			SetColumnValue(Columns.CargaHorariaTotal, value)
            
		End Set
		End Property
		''' <summary>
		''' Setting False writes Nothing to the column. Setting True writes 0 only when the column
		''' is currently null: null becomes 0, while an existing 12.5 stays 12.5. XmlIgnore keeps
		''' this flag out of serialised output.
		''' </summary>
		<XmlIgnore()> _
		Public Property CargaHorariaTotalHasValue As Boolean
        Get
            Dim resultValue = GetColumnValue(Of Double?)(Columns.CargaHorariaTotal)
            Return resultValue.HasValue
        End Get
        Set(value As Boolean)
            Dim resultValue = GetColumnValue(Of Double?)(Columns.CargaHorariaTotal)
            If Not value Then
                SetColumnValue(Columns.CargaHorariaTotal, Nothing)
            ElseIf value And Not resultValue.HasValue Then
                SetColumnValue(Columns.CargaHorariaTotal, 0)
            End If
        End Set
    End Property
		
		<XmlAttribute("Fk_Disciplina")> _
		Public Property Fk_Disciplina As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Fk_Disciplina)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_Disciplina, value)
            
		End Set
		End Property
		
		<XmlAttribute("Fk_GrupoOpcaoDisciplinar")> _
		Public Property Fk_GrupoOpcaoDisciplinar As Integer
		Get
			' Same null-to-0 mapping as CargaHorariaTotal. The setter takes a plain Integer, so
			' assigning through this property always stores a number; only the HasValue property
			' below can store a null.
			Dim resultValue = GetColumnValue(Of Integer?)(Columns.Fk_GrupoOpcaoDisciplinar)
			If Not resultValue.HasValue Then
				Return 0
			Else
				Return resultValue.Value
			End If
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, value)
            
		End Set
		End Property
		''' <summary>
		''' Writing False clears the foreign key to null. Writing True on a null column sets it to
		''' 0, which is a key value rather than a null.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_GrupoOpcaoDisciplinarHasValue As Boolean
        Get
            Dim resultValue = GetColumnValue(Of Integer?)(Columns.Fk_GrupoOpcaoDisciplinar)
            Return resultValue.HasValue
        End Get
        Set(value As Boolean)
            Dim resultValue = GetColumnValue(Of Integer?)(Columns.Fk_GrupoOpcaoDisciplinar)
            If Not value Then
                SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, Nothing)
            ElseIf value And Not resultValue.HasValue Then
                SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, 0)
            End If
        End Set
    End Property
		
		<XmlAttribute("Fk_ComponenteFormacao")> _
		Public Property Fk_ComponenteFormacao As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Fk_ComponenteFormacao)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_ComponenteFormacao, value)
            
		End Set
		End Property
		
		<XmlAttribute("TemAvaliacaoExterna")> _
		Public Property TemAvaliacaoExterna As Boolean
		Get
			Return GetColumnValue(Of Boolean)(Columns.TemAvaliacaoExterna)
		End Get
		Set(value As Boolean)
			SetColumnValue(Columns.TemAvaliacaoExterna, value)
            
		End Set
		End Property
		
		<XmlAttribute("Fk_TipoAvaliacao")> _
		Public Property Fk_TipoAvaliacao As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Fk_TipoAvaliacao)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_TipoAvaliacao, value)
            
		End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
		Get
			' A null date reads as 1 January 1900. A stored 1900-01-01 reads the same, so
			' CreatedOnHasValue is the way to test for null.
			Dim resultValue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
			If Not resultValue.HasValue Then
				Return New DateTime(1900, 1, 1)
			Else
				Return resultValue.Value
			End If
		End Get
		Set(value As DateTime)
			SetColumnValue(Columns.CreatedOn, value)
            
		End Set
		End Property
		''' <summary>
		''' Works like the other HasValue pairs, using 1900-01-01 as the value forced in when True
		''' is set on a null column.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
        Get
            Dim resultValue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            Return resultValue.HasValue
        End Get
        Set(value As Boolean)
            Dim resultValue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not resultValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
		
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
			' Same null handling as CreatedOn, with 1 January 1900 as the placeholder.
			Dim resultValue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
			If Not resultValue.HasValue Then
				Return New DateTime(1900, 1, 1)
			Else
				Return resultValue.Value
			End If
		End Get
		Set(value As DateTime)
			SetColumnValue(Columns.ModifiedOn, value)
            
		End Set
		End Property
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
        Get
            Dim resultValue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            Return resultValue.HasValue
        End Get
        Set(value As Boolean)
            Dim resultValue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not resultValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
		Get
			Return GetColumnValue(Of String)(Columns.ModifiedBy)
		End Get
		Set(value As String)
			SetColumnValue(Columns.ModifiedBy, value)
            
		End Set
		End Property
		
		
		#End Region
		
	
		#Region "ForeignKey Properties"
		
		''' <summary>
		''' Cache for the child rows whose Fk_MatrizCurricular points at this record; it stays
		''' Nothing until the first call.
		''' </summary>
		private colDistribuicaoCurricularRecords as DistribuicaoCurricularCollection 
		Public Function DistribuicaoCurricularRecords() As DistribuicaoCurricularCollection
			If colDistribuicaoCurricularRecords Is Nothing Then
				' The query uses the key as it stands at the first call, and the loaded result is
				' kept. Later key changes or newly added child rows are not seen through this
				' instance.
				colDistribuicaoCurricularRecords = New DistribuicaoCurricularCollection().Where(DistribuicaoCurricular.Columns.Fk_MatrizCurricular, Pk_MatrizCurricular).Load  
			End If
			Return colDistribuicaoCurricularRecords	 
		End Function
		
		
		
		private colModuloDisciplinaRecords as ModuloDisciplinaCollection 
		Public Function ModuloDisciplinaRecords() As ModuloDisciplinaCollection
			If colModuloDisciplinaRecords Is Nothing Then
				' Same once-only load as DistribuicaoCurricularRecords, filtered on
				' ModuloDisciplina.Fk_MatrizCurricular.
				colModuloDisciplinaRecords = New ModuloDisciplinaCollection().Where(ModuloDisciplina.Columns.Fk_MatrizCurricular, Pk_MatrizCurricular).Load  
			End If
			Return colModuloDisciplinaRecords	 
		End Function
		
		
		
		#End Region
	
		
		#Region "ForeignKey Properties"

        ''' <summary>
        ''' Returns a ComponenteFormacao ActiveRecord object related to this MatrizCurricular
        ''' </summary>
        Public Property ComponenteFormacao() As ComponenteFormacao
            Get
                ' Not cached: each read calls FetchByID again with the current
                ' Fk_ComponenteFormacao, so a changed key is reflected at once.
                Return ComponenteFormacao.FetchByID(Me.Fk_ComponenteFormacao)
            End Get
            Set(ByVal value As ComponenteFormacao)
                ' The setter copies only the parent's key into FK_ComponenteFormacao. value must
                ' not be Nothing, since reading Pk_ComponenteFormacao from Nothing raises a
                ' NullReferenceException.
                SetColumnValue("FK_ComponenteFormacao", value.Pk_ComponenteFormacao)
            End Set
        End Property

        ''' <summary>
        ''' Returns a Curso ActiveRecord object related to this MatrizCurricular
        ''' </summary>
        Public Property Curso() As Curso
            Get
                ' Same pattern for the course: a read resolves Fk_Curso on each access, and a
                ' write copies Pk_Curso.
                Return Curso.FetchByID(Me.Fk_Curso)
            End Get
            Set(ByVal value As Curso)
                SetColumnValue("FK_Curso", value.Pk_Curso)
            End Set
        End Property

        ''' <summary>
        ''' Returns a Disciplina ActiveRecord object related to this MatrizCurricular
        ''' </summary>
        Public Property Disciplina() As Disciplina
            Get
                ' Resolves Fk_Disciplina on each read; the setter copies Pk_Disciplina and needs a
                ' non-Nothing value.
                Return Disciplina.FetchByID(Me.Fk_Disciplina)
            End Get
            Set(ByVal value As Disciplina)
                SetColumnValue("FK_Disciplina", value.Pk_Disciplina)
            End Set
        End Property

        ''' <summary>
        ''' Returns a TipoAvaliacao ActiveRecord object related to this MatrizCurricular
        ''' </summary>
        Public Property TipoAvaliacao() As TipoAvaliacao
            Get
                ' Resolves Fk_TipoAvaliacao on each read; with the column default of 0, this asks
                ' FetchByID for key 0.
                Return TipoAvaliacao.FetchByID(Me.Fk_TipoAvaliacao)
            End Get
            Set(ByVal value As TipoAvaliacao)
                SetColumnValue("FK_TipoAvaliacao", value.Pk_TipoAvaliacao)
            End Set
        End Property

        ''' <summary>
        ''' Returns a GrupoOpcaoDisciplinar ActiveRecord object related to this MatrizCurricular
        ''' </summary>
        Public Property GrupoOpcaoDisciplinar() As GrupoOpcaoDisciplinar
            Get
                ' When the nullable Fk_GrupoOpcaoDisciplinar is null, its property reads 0, so
                ' this getter asks FetchByID for key 0.
                Return GrupoOpcaoDisciplinar.FetchByID(Me.Fk_GrupoOpcaoDisciplinar)
            End Get
            Set(ByVal value As GrupoOpcaoDisciplinar)
                ' Assigning a group always stores its key, which makes the column non-null.
                SetColumnValue("FK_GrupoOpcaoDisciplinar", value.Pk_GrupoOpcaoDisciplinar)
            End Set
        End Property

        
		#End Region
		
	
		
		#Region "Helpers"
	
				
		''' <summary>
		''' Builds a new record from the arguments and saves it in one call. All twelve non-key
		''' values are written, so CargaHorariaTotal and Fk_GrupoOpcaoDisciplinar get numbers rather
		''' than nulls, and CreatedOn and ModifiedOn take the given dates.
		''' </summary>
		Public Overloads Shared Sub Insert(varFk_Curso As Integer,varOrdem As Integer,varCargaHorariaTotal As Double,varFk_Disciplina As Integer,varFk_GrupoOpcaoDisciplinar As Integer,varFk_ComponenteFormacao As Integer,varTemAvaliacaoExterna As Boolean,varFk_TipoAvaliacao As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			' The parameterless constructor applies defaults and marks the record new before the
			' arguments overwrite the fields.
			Dim item As New MatrizCurricular()
			
			item.Fk_Curso = varFk_Curso
				
			item.Ordem = varOrdem
				
			item.CargaHorariaTotal = varCargaHorariaTotal
				
			item.Fk_Disciplina = varFk_Disciplina
				
			item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
				
			item.Fk_ComponenteFormacao = varFk_ComponenteFormacao
				
			item.TemAvaliacaoExterna = varTemAvaliacaoExterna
				
			item.Fk_TipoAvaliacao = varFk_TipoAvaliacao
				
			item.CreatedOn = varCreatedOn
				
			item.CreatedBy = varCreatedBy
				
			item.ModifiedOn = varModifiedOn
				
			item.ModifiedBy = varModifiedBy
				
		    ' The user name passed to Save comes from the web request's user when running inside
		    ' ASP.NET. Otherwise it comes from the current thread's principal.
		    If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
		
		
		''' <summary>
		''' Saves an existing row without loading it first. A new object is filled with every
		''' column, including the key, then flagged as not new so Save writes to
		''' varPk_MatrizCurricular. Every column comes from the arguments, so callers must pass
		''' current values for fields they leave unchanged, including CreatedOn and CreatedBy.
		''' </summary>
		Public Overloads Shared Sub Update(varPk_MatrizCurricular As Integer,varFk_Curso As Integer,varOrdem As Integer,varCargaHorariaTotal As Double,varFk_Disciplina As Integer,varFk_GrupoOpcaoDisciplinar As Integer,varFk_ComponenteFormacao As Integer,varTemAvaliacaoExterna As Boolean,varFk_TipoAvaliacao As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			Dim item As New MatrizCurricular()
			
				item.Pk_MatrizCurricular = varPk_MatrizCurricular
				
				item.Fk_Curso = varFk_Curso
				
				item.Ordem = varOrdem
				
				item.CargaHorariaTotal = varCargaHorariaTotal
				
				item.Fk_Disciplina = varFk_Disciplina
				
				item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
				
				item.Fk_ComponenteFormacao = varFk_ComponenteFormacao
				
				item.TemAvaliacaoExterna = varTemAvaliacaoExterna
				
				item.Fk_TipoAvaliacao = varFk_TipoAvaliacao
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
	        ' Overrides the MarkNew done by the constructor; without it, Save would treat the
	        ' object as a new row to insert.
	        item.IsNew = False
	        If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
	
		#End Region
	
		#Region "Columns Struct"
		''' <summary>
		''' Database column names used with GetColumnValue, SetColumnValue and query Where clauses.
		''' Each member maps a property-style name to the exact column spelling, for example
		''' Fk_Curso to FK_Curso.
		''' </summary>
		Public Structure Columns
		
		
			
			 Dim x as integer
			Public Shared Pk_MatrizCurricular as string = "PK_MatrizCurricular"
			Public Shared Fk_Curso as string = "FK_Curso"
			Public Shared Ordem as string = "Ordem"
			Public Shared CargaHorariaTotal as string = "CargaHorariaTotal"
			Public Shared Fk_Disciplina as string = "FK_Disciplina"
			Public Shared Fk_GrupoOpcaoDisciplinar as string = "FK_GrupoOpcaoDisciplinar"
			Public Shared Fk_ComponenteFormacao as string = "FK_ComponenteFormacao"
			Public Shared TemAvaliacaoExterna as string = "TemAvaliacaoExterna"
			Public Shared Fk_TipoAvaliacao as string = "FK_TipoAvaliacao"
			Public Shared CreatedOn as string = "CreatedOn"
			Public Shared CreatedBy as string = "CreatedBy"
			Public Shared ModifiedOn as string = "ModifiedOn"
			Public Shared ModifiedBy as string = "ModifiedBy"

        End Structure

        #End Region
		
		#Region "Shared Schema"
        ''' <summary>
        ''' Positional accessors, so each index must match the order in which GetTableSchema adds
        ''' columns. For example, index 3 is CargaHorariaTotal because it is the fourth Add.
        ''' </summary>
        Public Shared ReadOnly Property Pk_MatrizCurricularColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property CargaHorariaTotalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_GrupoOpcaoDisciplinarColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ComponenteFormacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property TemAvaliacaoExternaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TipoAvaliacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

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

        ''' <summary>
        ''' Index 12 is the last of the thirteen columns added.
        ''' </summary>
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        
        #End Region	
	
		#Region "Deep Save"
		
		Public Sub SetPKValues()
			
			
        End Sub
		
	    ''' <summary>
	    ''' Calls Save() with no further steps.
	    ''' </summary>
	    Public Sub DeepSave()
            Save()
            
		End Sub
		
		#End Region
	End Class
End Namespace
