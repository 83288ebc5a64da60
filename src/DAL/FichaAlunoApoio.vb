' Maps one table, A_FichaAlunoApoio in schema dbo, onto a SubSonic ActiveRecord class, so that one
' instance stands for one row. The column schema is built once, lazily, stored in the base class
' and registered with the "SubSonicProvider" data service. After that, every constructor, query
' and column accessor uses the same definition. Typed properties read and write row values through
' GetColumnValue and SetColumnValue, keyed by the name strings in the nested Columns structure,
' and each nullable non-string column has a companion HasValue flag. The shared Insert and Update
' methods fill a fresh instance from their arguments and save it under the name of the current web
' or thread user.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL

	''' <summary>
	''' Marked Serializable. Each data property carries an XmlAttribute, so XML serialization writes
	''' the columns as attributes of one element, while the HasValue flags are XmlIgnore and are
	''' left out.
	''' </summary>
	<Serializable()> _
	Public Class FichaAlunoApoio
		Inherits ActiveRecord(Of FichaAlunoApoio)
		
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' The order matters here: the shared schema is made sure of first, then the base defaults
		''' are applied, and finally the instance is flagged as new so that a later Save inserts a
		''' row rather than updating one.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one never calls InitSetDefaults. Passing
		''' False therefore leaves every column unset, and passing True applies the defaults through
		''' ForceDefaults instead. Either way the instance is flagged as new.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults
				ForceDefaults()
			End If
			MarkNew()
		End Sub
			
		
		''' <summary>
		''' A thin wrapper around the base SetDefaults, shared by the parameterless, key and
		''' column-value constructors so that all three start from the same defaults before they
		''' load or mark the row.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Fills the instance from the row whose primary key equals keyID. Defaults are applied
		''' before the load, and MarkNew is not called, unlike the two constructors above.
		''' </summary>
		Public Sub New(keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
			
		''' <summary>
		''' Loads the row through LoadByParam using one column and value. The name can be taken from
		''' the Columns structure, for example Columns.Fk_Aluno, which holds the database spelling
		''' "FK_Aluno".
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub
		
		''' <summary>
		''' Called by every constructor and by the Schema getter. It only forwards to
		''' GetTableSchema, whose IsSchemaInitialized guard makes repeat calls do nothing after the
		''' first build.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		
		''' <summary>
		''' Lazy shared accessor. If BaseSchema has not been set yet, it builds it before returning,
		''' so CreateQuery and the XxxColumn properties work even before any instance has been
		''' constructed.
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
		''' Builds the column list once, behind IsSchemaInitialized. The order of the Add calls is
		''' load-bearing: the XxxColumn accessors further down fetch columns by position 0 to 18, so
		''' inserting or reordering a column here shifts every index after it.
		''' </summary>
		Private Shared Sub GetTableSchema()			
			If Not IsSchemaInitialized Then		
			
				'Schema declaration
				Dim schema As New TableSchema.Table("A_FichaAlunoApoio", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' Starts from an empty column collection, so the columns added below are the whole
				' schema and appear in exactly the order added.
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				
				' The primary key is the only column declared non-nullable, and it is
				' auto-increment. That is why Insert never assigns it and why its property reads a
				' plain Integer rather than a Nullable.
				Dim colvarPkFichaAlunoApoio As New TableSchema.TableColumn(schema)
				colvarPkFichaAlunoApoio.ColumnName = "PK_FichaAlunoApoio"
				colvarPkFichaAlunoApoio.DataType = DbType.Int32
				colvarPkFichaAlunoApoio.MaxLength = 0
				colvarPkFichaAlunoApoio.AutoIncrement = True
				colvarPkFichaAlunoApoio.IsNullable = False
				colvarPkFichaAlunoApoio.IsPrimaryKey = True
				colvarPkFichaAlunoApoio.IsForeignKey = False
				colvarPkFichaAlunoApoio.IsReadOnly = False
				
				schema.Columns.Add(colvarPkFichaAlunoApoio)
				
				' FK_Aluno, FK_Disciplina and FK_ProfessorApoio are nullable Int32 columns. Like
				' every column in this schema they are flagged IsForeignKey False, so the schema
				' itself records no relation to other tables.
				Dim colvarFkAluno As New TableSchema.TableColumn(schema)
				colvarFkAluno.ColumnName = "FK_Aluno"
				colvarFkAluno.DataType = DbType.Int32
				colvarFkAluno.MaxLength = 0
				colvarFkAluno.AutoIncrement = False
				colvarFkAluno.IsNullable = True
				colvarFkAluno.IsPrimaryKey = False
				colvarFkAluno.IsForeignKey = False
				colvarFkAluno.IsReadOnly = False
				
				schema.Columns.Add(colvarFkAluno)
				
				Dim colvarFkDisciplina As New TableSchema.TableColumn(schema)
				colvarFkDisciplina.ColumnName = "FK_Disciplina"
				colvarFkDisciplina.DataType = DbType.Int32
				colvarFkDisciplina.MaxLength = 0
				colvarFkDisciplina.AutoIncrement = False
				colvarFkDisciplina.IsNullable = True
				colvarFkDisciplina.IsPrimaryKey = False
				colvarFkDisciplina.IsForeignKey = False
				colvarFkDisciplina.IsReadOnly = False
				
				schema.Columns.Add(colvarFkDisciplina)
				
				Dim colvarFkProfessorApoio As New TableSchema.TableColumn(schema)
				colvarFkProfessorApoio.ColumnName = "FK_ProfessorApoio"
				colvarFkProfessorApoio.DataType = DbType.Int32
				colvarFkProfessorApoio.MaxLength = 0
				colvarFkProfessorApoio.AutoIncrement = False
				colvarFkProfessorApoio.IsNullable = True
				colvarFkProfessorApoio.IsPrimaryKey = False
				colvarFkProfessorApoio.IsForeignKey = False
				colvarFkProfessorApoio.IsReadOnly = False
				
				schema.Columns.Add(colvarFkProfessorApoio)
				
				Dim colvarGrupo As New TableSchema.TableColumn(schema)
				colvarGrupo.ColumnName = "Grupo"
				' AnsiString maps to a non-Unicode string type, and MaxLength 150 is the width
				' recorded for Grupo. The other text columns follow the same pattern with 100, 255
				' or 50.
				colvarGrupo.DataType = DbType.AnsiString
				colvarGrupo.MaxLength = 150
				colvarGrupo.AutoIncrement = False
				colvarGrupo.IsNullable = True
				colvarGrupo.IsPrimaryKey = False
				colvarGrupo.IsForeignKey = False
				colvarGrupo.IsReadOnly = False
				
				schema.Columns.Add(colvarGrupo)
				
				Dim colvarAnoLectivo As New TableSchema.TableColumn(schema)
				colvarAnoLectivo.ColumnName = "AnoLectivo"
				colvarAnoLectivo.DataType = DbType.Int32
				colvarAnoLectivo.MaxLength = 0
				colvarAnoLectivo.AutoIncrement = False
				colvarAnoLectivo.IsNullable = True
				colvarAnoLectivo.IsPrimaryKey = False
				colvarAnoLectivo.IsForeignKey = False
				colvarAnoLectivo.IsReadOnly = False
				
				schema.Columns.Add(colvarAnoLectivo)
				
				Dim colvarEstadoFicha As New TableSchema.TableColumn(schema)
				colvarEstadoFicha.ColumnName = "EstadoFicha"
				' EstadoFicha is plain text of at most 100 characters. Nothing in this class
				' limits which values it may hold.
				colvarEstadoFicha.DataType = DbType.AnsiString
				colvarEstadoFicha.MaxLength = 100
				colvarEstadoFicha.AutoIncrement = False
				colvarEstadoFicha.IsNullable = True
				colvarEstadoFicha.IsPrimaryKey = False
				colvarEstadoFicha.IsForeignKey = False
				colvarEstadoFicha.IsReadOnly = False
				
				schema.Columns.Add(colvarEstadoFicha)
				
				Dim colvarPropostoEm As New TableSchema.TableColumn(schema)
				colvarPropostoEm.ColumnName = "PropostoEm"
				colvarPropostoEm.DataType = DbType.DateTime
				colvarPropostoEm.MaxLength = 0
				colvarPropostoEm.AutoIncrement = False
				colvarPropostoEm.IsNullable = True
				colvarPropostoEm.IsPrimaryKey = False
				colvarPropostoEm.IsForeignKey = False
				colvarPropostoEm.IsReadOnly = False
				
				schema.Columns.Add(colvarPropostoEm)
				
				Dim colvarAvaliadoEm As New TableSchema.TableColumn(schema)
				colvarAvaliadoEm.ColumnName = "AvaliadoEm"
				colvarAvaliadoEm.DataType = DbType.DateTime
				colvarAvaliadoEm.MaxLength = 0
				colvarAvaliadoEm.AutoIncrement = False
				colvarAvaliadoEm.IsNullable = True
				colvarAvaliadoEm.IsPrimaryKey = False
				colvarAvaliadoEm.IsForeignKey = False
				colvarAvaliadoEm.IsReadOnly = False
				
				schema.Columns.Add(colvarAvaliadoEm)
				
				Dim colvarAceiteEm As New TableSchema.TableColumn(schema)
				colvarAceiteEm.ColumnName = "AceiteEm"
				colvarAceiteEm.DataType = DbType.DateTime
				colvarAceiteEm.MaxLength = 0
				colvarAceiteEm.AutoIncrement = False
				colvarAceiteEm.IsNullable = True
				colvarAceiteEm.IsPrimaryKey = False
				colvarAceiteEm.IsForeignKey = False
				colvarAceiteEm.IsReadOnly = False
				
				schema.Columns.Add(colvarAceiteEm)
				
				Dim colvarJustifcacaoProfessor As New TableSchema.TableColumn(schema)
				colvarJustifcacaoProfessor.ColumnName = "JustifcacaoProfessor"
				' The three Justifcacao columns share the same shape: nullable AnsiString with a
				' 255-character limit. Their names are spelled exactly as they appear in the
				' Columns structure.
				colvarJustifcacaoProfessor.DataType = DbType.AnsiString
				colvarJustifcacaoProfessor.MaxLength = 255
				colvarJustifcacaoProfessor.AutoIncrement = False
				colvarJustifcacaoProfessor.IsNullable = True
				colvarJustifcacaoProfessor.IsPrimaryKey = False
				colvarJustifcacaoProfessor.IsForeignKey = False
				colvarJustifcacaoProfessor.IsReadOnly = False
				
				schema.Columns.Add(colvarJustifcacaoProfessor)
				
				Dim colvarJustifcacaoDirectorTurma As New TableSchema.TableColumn(schema)
				colvarJustifcacaoDirectorTurma.ColumnName = "JustifcacaoDirectorTurma"
				colvarJustifcacaoDirectorTurma.DataType = DbType.AnsiString
				colvarJustifcacaoDirectorTurma.MaxLength = 255
				colvarJustifcacaoDirectorTurma.AutoIncrement = False
				colvarJustifcacaoDirectorTurma.IsNullable = True
				colvarJustifcacaoDirectorTurma.IsPrimaryKey = False
				colvarJustifcacaoDirectorTurma.IsForeignKey = False
				colvarJustifcacaoDirectorTurma.IsReadOnly = False
				
				schema.Columns.Add(colvarJustifcacaoDirectorTurma)
				
				Dim colvarJustifcacaoExecutivo As New TableSchema.TableColumn(schema)
				colvarJustifcacaoExecutivo.ColumnName = "JustifcacaoExecutivo"
				colvarJustifcacaoExecutivo.DataType = DbType.AnsiString
				colvarJustifcacaoExecutivo.MaxLength = 255
				colvarJustifcacaoExecutivo.AutoIncrement = False
				colvarJustifcacaoExecutivo.IsNullable = True
				colvarJustifcacaoExecutivo.IsPrimaryKey = False
				colvarJustifcacaoExecutivo.IsForeignKey = False
				colvarJustifcacaoExecutivo.IsReadOnly = False
				
				schema.Columns.Add(colvarJustifcacaoExecutivo)
				
				Dim colvarTerminadoEm As New TableSchema.TableColumn(schema)
				colvarTerminadoEm.ColumnName = "TerminadoEm"
				colvarTerminadoEm.DataType = DbType.DateTime
				colvarTerminadoEm.MaxLength = 0
				colvarTerminadoEm.AutoIncrement = False
				colvarTerminadoEm.IsNullable = True
				colvarTerminadoEm.IsPrimaryKey = False
				colvarTerminadoEm.IsForeignKey = False
				colvarTerminadoEm.IsReadOnly = False
				
				schema.Columns.Add(colvarTerminadoEm)
				
				Dim colvarAprovadoExecutivo As New TableSchema.TableColumn(schema)
				colvarAprovadoExecutivo.ColumnName = "AprovadoExecutivo"
				' A nullable Boolean, so the column can hold true, false or null. Its property
				' below folds null into False.
				colvarAprovadoExecutivo.DataType = DbType.Boolean
				colvarAprovadoExecutivo.MaxLength = 0
				colvarAprovadoExecutivo.AutoIncrement = False
				colvarAprovadoExecutivo.IsNullable = True
				colvarAprovadoExecutivo.IsPrimaryKey = False
				colvarAprovadoExecutivo.IsForeignKey = False
				colvarAprovadoExecutivo.IsReadOnly = False
				
				schema.Columns.Add(colvarAprovadoExecutivo)
				
				' The four audit columns (CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) are
				' ordinary nullable columns here. Insert and Update set them from arguments like
				' any other field.
				Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				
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
				
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				
				schema.Columns.Add(colvarModifiedBy)
				
				' BaseSchema is assigned before the provider registration, so the Schema property
				' sees the finished table. Registering it under the table name lets provider-level
				' queries find the table's schema.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("A_FichaAlunoApoio", schema)
			End If
		End Sub
		
		''' <summary>
		''' Going through the Schema property rather than BaseSchema means the schema is built if
		''' needed before the Query is bound to it.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		''' <summary>
		''' The key is read as a plain Integer because the column is non-nullable. On a new, unsaved
		''' instance it holds whatever value the base class has set.
		''' </summary>
		<XmlAttribute("Pk_FichaAlunoApoio")> _
		Public Property Pk_FichaAlunoApoio() As Integer 
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_FichaAlunoApoio)
			End Get
			Set
				SetColumnValue(Columns.Pk_FichaAlunoApoio, Value)
			End Set
		End Property
		
		''' <summary>
		''' Null is folded into 0, so a result of 0 cannot tell an empty column from a stored zero.
		''' Fk_AlunoHasValue makes that distinction. The setter always stores a number and cannot
		''' write null.
		''' </summary>
		<XmlAttribute("Fk_Aluno")> _
		Public Property Fk_Aluno() As Integer 
			Get
				Dim ret As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Aluno)
				Return If(ret.HasValue, ret.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Aluno, Value)
			End Set
		End Property
		
		''' <summary>
		''' The getter reports whether the column is non-null. Setting False writes Nothing, which
		''' makes the column null. Setting True writes 0 only when the column is currently null and
		''' keeps any existing number. Example: a null column set to True becomes 0, a column
		''' holding 7 set to True stays 7, and a column holding 7 set to False becomes null.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_AlunoHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Aluno).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Aluno)
				If (Not Value) Then
					SetColumnValue(Columns.Fk_Aluno, Nothing)
					Return
				End If
				' By this point Value is already True, because False returned above, so only the
				' null check decides whether 0 is written.
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.Fk_Aluno, 0)
				End If
			End Set
		End Property
		
		''' <summary>
		''' The same null-to-0 reading as Fk_Aluno. Check Fk_DisciplinaHasValue before treating 0 as
		''' a real value.
		''' </summary>
		<XmlAttribute("Fk_Disciplina")> _
		Public Property Fk_Disciplina() As Integer 
			Get
				Dim ret As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina)
				Return If(ret.HasValue, ret.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_Disciplina, Value)
			End Set
		End Property
		
		''' <summary>
		''' The same rules as Fk_AlunoHasValue: False nulls the column, and True writes 0 only over
		''' a null.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_DisciplinaHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina)
				If (Not Value) Then
					SetColumnValue(Columns.Fk_Disciplina, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.Fk_Disciplina, 0)
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null FK_ProfessorApoio reads as 0, and the setter cannot store null. Use the HasValue
		''' flag below for that.
		''' </summary>
		<XmlAttribute("Fk_ProfessorApoio")> _
		Public Property Fk_ProfessorApoio() As Integer 
			Get
				Dim ret As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorApoio)
				Return If(ret.HasValue, ret.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.Fk_ProfessorApoio, Value)
			End Set
		End Property
		
		''' <summary>
		''' False clears FK_ProfessorApoio to null, and True fills a null with 0 while leaving a
		''' present value untouched.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorApoioHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorApoio).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ProfessorApoio)
				If (Not Value) Then
					SetColumnValue(Columns.Fk_ProfessorApoio, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.Fk_ProfessorApoio, 0)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Text columns have no HasValue companion. The string comes back exactly as stored,
		''' including Nothing for a null column.
		''' </summary>
		<XmlAttribute("Grupo")> _
		Public Property Grupo() As String 
			Get
				Return GetColumnValue(Of String)(Columns.Grupo)
			End Get
			Set
				SetColumnValue(Columns.Grupo, Value)
			End Set
		End Property
		
		''' <summary>
		''' A null AnoLectivo reads as 0, so a missing value and a stored 0 look the same unless
		''' AnoLectivoHasValue is checked.
		''' </summary>
		<XmlAttribute("AnoLectivo")> _
		Public Property AnoLectivo() As Integer 
			Get
				Dim ret As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
				Return If(ret.HasValue, ret.Value, 0)
			End Get
			Set
				SetColumnValue(Columns.AnoLectivo, Value)
			End Set
		End Property
		
		''' <summary>
		''' The same behaviour as the other integer flags: False nulls the column, and True writes 0
		''' only when it was null.
		''' </summary>
		<XmlIgnore()> _
		Public Property AnoLectivoHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
				If (Not Value) Then
					SetColumnValue(Columns.AnoLectivo, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.AnoLectivo, 0)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Returned as stored, so it can be Nothing. Any allowed set of states lives outside this
		''' class.
		''' </summary>
		<XmlAttribute("EstadoFicha")> _
		Public Property EstadoFicha() As String 
			Get
				Return GetColumnValue(Of String)(Columns.EstadoFicha)
			End Get
			Set
				SetColumnValue(Columns.EstadoFicha, Value)
			End Set
		End Property
		
		''' <summary>
		''' A null PropostoEm is read as the fixed sentinel DateTime built on the next line rather
		''' than as null. Callers that compare dates should check PropostoEmHasValue first, because
		''' the sentinel is a valid date.
		''' </summary>
		<XmlAttribute("PropostoEm")> _
		Public Property PropostoEm() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.PropostoEm)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.PropostoEm, Value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True on a null column stores that same sentinel date. Afterwards the flag reads
		''' True and PropostoEm returns the sentinel, which is indistinguishable from a date
		''' actually stored with that value.
		''' </summary>
		<XmlIgnore()> _
		Public Property PropostoEmHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.PropostoEm).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.PropostoEm)
				If (Not Value) Then
					SetColumnValue(Columns.PropostoEm, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.PropostoEm, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' The same sentinel fallback as PropostoEm. The setter writes a real DateTime, so only
		''' AvaliadoEmHasValue = False can clear the column.
		''' </summary>
		<XmlAttribute("AvaliadoEm")> _
		Public Property AvaliadoEm() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AvaliadoEm)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.AvaliadoEm, Value)
			End Set
		End Property
		
		''' <summary>
		''' False nulls AvaliadoEm, and True writes the sentinel date only if the column was null.
		''' </summary>
		<XmlIgnore()> _
		Public Property AvaliadoEmHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AvaliadoEm).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AvaliadoEm)
				If (Not Value) Then
					SetColumnValue(Columns.AvaliadoEm, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.AvaliadoEm, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null AceiteEm reads as the sentinel date.
		''' </summary>
		<XmlAttribute("AceiteEm")> _
		Public Property AceiteEm() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AceiteEm)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.AceiteEm, Value)
			End Set
		End Property
		
		''' <summary>
		''' False clears AceiteEm, and True fills a null with the sentinel while keeping an existing
		''' date.
		''' </summary>
		<XmlIgnore()> _
		Public Property AceiteEmHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AceiteEm).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.AceiteEm)
				If (Not Value) Then
					SetColumnValue(Columns.AceiteEm, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.AceiteEm, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' Returned unchanged, including Nothing. The column width of 255 is not checked on
		''' assignment.
		''' </summary>
		<XmlAttribute("JustifcacaoProfessor")> _
		Public Property JustifcacaoProfessor() As String 
			Get
				Return GetColumnValue(Of String)(Columns.JustifcacaoProfessor)
			End Get
			Set
				SetColumnValue(Columns.JustifcacaoProfessor, Value)
			End Set
		End Property
		
		''' <summary>
		''' A string column with the same behaviour as JustifcacaoProfessor: no null folding and no
		''' length check in this class.
		''' </summary>
		<XmlAttribute("JustifcacaoDirectorTurma")> _
		Public Property JustifcacaoDirectorTurma() As String 
			Get
				Return GetColumnValue(Of String)(Columns.JustifcacaoDirectorTurma)
			End Get
			Set
				SetColumnValue(Columns.JustifcacaoDirectorTurma, Value)
			End Set
		End Property
		
		''' <summary>
		''' Read and written as-is, like the other two justification columns.
		''' </summary>
		<XmlAttribute("JustifcacaoExecutivo")> _
		Public Property JustifcacaoExecutivo() As String 
			Get
				Return GetColumnValue(Of String)(Columns.JustifcacaoExecutivo)
			End Get
			Set
				SetColumnValue(Columns.JustifcacaoExecutivo, Value)
			End Set
		End Property
		
		''' <summary>
		''' A null TerminadoEm reads as the sentinel date, so use TerminadoEmHasValue to tell
		''' whether the column is set.
		''' </summary>
		<XmlAttribute("TerminadoEm")> _
		Public Property TerminadoEm() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.TerminadoEm)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.TerminadoEm, Value)
			End Set
		End Property
		
		''' <summary>
		''' False nulls TerminadoEm, and True writes the sentinel only over a null.
		''' </summary>
		<XmlIgnore()> _
		Public Property TerminadoEmHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.TerminadoEm).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.TerminadoEm)
				If (Not Value) Then
					SetColumnValue(Columns.TerminadoEm, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.TerminadoEm, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' Null is folded into False, so False can mean either a stored false or no value.
		''' AprovadoExecutivoHasValue separates the two cases.
		''' </summary>
		<XmlAttribute("AprovadoExecutivo")> _
		Public Property AprovadoExecutivo() As Boolean 
			Get
				Dim ret As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.AprovadoExecutivo)
				Return If(ret.HasValue, ret.Value, False)
			End Get
			Set
				SetColumnValue(Columns.AprovadoExecutivo, Value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True on a null column stores False, not True. The flag then reads True while
		''' AprovadoExecutivo still returns False.
		''' </summary>
		<XmlIgnore()> _
		Public Property AprovadoExecutivoHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of Boolean))(Columns.AprovadoExecutivo).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.AprovadoExecutivo)
				If (Not Value) Then
					SetColumnValue(Columns.AprovadoExecutivo, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.AprovadoExecutivo, False)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Audit date with the same sentinel fallback for null as the other DateTime columns.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.CreatedOn, Value)
			End Set
		End Property
		
		''' <summary>
		''' False nulls CreatedOn, and True stores the sentinel only when the column was null.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
				If (Not Value) Then
					SetColumnValue(Columns.CreatedOn, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.CreatedOn, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' Audit text, returned as stored, and may be Nothing.
		''' </summary>
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String 
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set
				SetColumnValue(Columns.CreatedBy, Value)
			End Set
		End Property
		
		''' <summary>
		''' A null ModifiedOn reads as the sentinel date.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime 
			Get
				Dim ret As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
				Return If(ret.HasValue, ret.Value, New System.DateTime(1900, 1, 1))
			End Get
			Set
				SetColumnValue(Columns.ModifiedOn, Value)
			End Set
		End Property
		
		''' <summary>
		''' False clears ModifiedOn, and True fills a null with the sentinel while keeping an
		''' existing date.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean 
			Get
				Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue()
			End Get
			Set
				Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
				If (Not Value) Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
					Return
				End If
				If (Value And (Not valueInDb.HasValue())) Then
					SetColumnValue(Columns.ModifiedOn, New System.DateTime(1900, 1, 1))
				End If
			End Set
		End Property
		
		''' <summary>
		''' Audit text with no null folding. It is set only by whatever caller assigns it, such as
		''' Insert and Update below.
		''' </summary>
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String 
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set
				SetColumnValue(Columns.ModifiedBy, Value)
			End Set
		End Property
		
		#End Region
		
		#Region "Shared Methods"

		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Insert(varFk_Aluno As Integer,varFk_Disciplina As Integer,varFk_ProfessorApoio As Integer,varGrupo As String,varAnoLectivo As Integer,varEstadoFicha As String,varPropostoEm As DateTime,varAvaliadoEm As DateTime,varAceiteEm As DateTime,varJustifcacaoProfessor As String,varJustifcacaoDirectorTurma As String,varJustifcacaoExecutivo As String,varTerminadoEm As DateTime,varAprovadoExecutivo As Boolean,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			' The parameterless constructor marks the item new, so the Save below inserts. All the
			' numeric, date and Boolean arguments are non-nullable, so Insert always writes a
			' value into those columns and cannot leave them null. The key is never set and is
			' left to the auto-increment column.
			Dim item As New FichaAlunoApoio()
			
			item.Fk_Aluno = varFk_Aluno
			
			item.Fk_Disciplina = varFk_Disciplina
			
			item.Fk_ProfessorApoio = varFk_ProfessorApoio
			
			item.Grupo = varGrupo
			
			item.AnoLectivo = varAnoLectivo
			
			item.EstadoFicha = varEstadoFicha
			
			item.PropostoEm = varPropostoEm
			
			item.AvaliadoEm = varAvaliadoEm
			
			item.AceiteEm = varAceiteEm
			
			item.JustifcacaoProfessor = varJustifcacaoProfessor
			
			item.JustifcacaoDirectorTurma = varJustifcacaoDirectorTurma
			
			item.JustifcacaoExecutivo = varJustifcacaoExecutivo
			
			item.TerminadoEm = varTerminadoEm
			
			item.AprovadoExecutivo = varAprovadoExecutivo
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			' The user name passed to Save comes from the web request's user when an HttpContext
			' exists, and otherwise from the current thread's principal, so the method works both
			' inside and outside ASP.NET.
			If System.Web.HttpContext.Current IsNot Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Update(varPk_FichaAlunoApoio As Integer,varFk_Aluno As Integer,varFk_Disciplina As Integer,varFk_ProfessorApoio As Integer,varGrupo As String,varAnoLectivo As Integer,varEstadoFicha As String,varPropostoEm As DateTime,varAvaliadoEm As DateTime,varAceiteEm As DateTime,varJustifcacaoProfessor As String,varJustifcacaoDirectorTurma As String,varJustifcacaoExecutivo As String,varTerminadoEm As DateTime,varAprovadoExecutivo As Boolean,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			' No row is loaded first. The instance is built from scratch with every column taken
			' from the arguments, so any column the caller does not pass through is overwritten
			' with the supplied value rather than kept.
			Dim item As New FichaAlunoApoio()
			
				item.Pk_FichaAlunoApoio = varPk_FichaAlunoApoio
			
				item.Fk_Aluno = varFk_Aluno
			
				item.Fk_Disciplina = varFk_Disciplina
			
				item.Fk_ProfessorApoio = varFk_ProfessorApoio
			
				item.Grupo = varGrupo
			
				item.AnoLectivo = varAnoLectivo
			
				item.EstadoFicha = varEstadoFicha
			
				item.PropostoEm = varPropostoEm
			
				item.AvaliadoEm = varAvaliadoEm
			
				item.AceiteEm = varAceiteEm
			
				item.JustifcacaoProfessor = varJustifcacaoProfessor
			
				item.JustifcacaoDirectorTurma = varJustifcacaoDirectorTurma
			
				item.JustifcacaoExecutivo = varJustifcacaoExecutivo
			
				item.TerminadoEm = varTerminadoEm
			
				item.AprovadoExecutivo = varAprovadoExecutivo
			
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
			' The constructor called MarkNew, so IsNew must be reset before Save. Otherwise Save
			' would insert a new row instead of updating the row whose key is
			' varPk_FichaAlunoApoio.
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
		''' Each XxxColumn accessor returns the schema column at a fixed index that mirrors the Add
		''' order in GetTableSchema. For example, Pk_FichaAlunoApoio is index 0 and ModifiedBy is
		''' index 18.
		''' </summary>
		Public Shared ReadOnly Property Pk_FichaAlunoApoioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		''' <summary>
		''' Index 1 is FK_Aluno, the second column added.
		''' </summary>
		Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ProfessorApoioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property GrupoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property EstadoFichaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		''' <summary>
		''' Index 7 is PropostoEm, because seven columns are added before it, counting from the
		''' primary key.
		''' </summary>
		Public Shared ReadOnly Property PropostoEmColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property AvaliadoEmColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property AceiteEmColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property JustifcacaoProfessorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property JustifcacaoDirectorTurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
		Public Shared ReadOnly Property JustifcacaoExecutivoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property
		
		Public Shared ReadOnly Property TerminadoEmColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property
		
		''' <summary>
		''' Index 14 is AprovadoExecutivo, the only Boolean column.
		''' </summary>
		Public Shared ReadOnly Property AprovadoExecutivoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(15)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(16)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(17)
			End Get
		End Property
		
		''' <summary>
		''' Index 18 is the last of the 19 columns added, ModifiedBy. Any column appended to the
		''' schema would take index 19.
		''' </summary>
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(18)
			End Get
		End Property
		
		#End Region
		
		#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names used as keys by every property accessor, by the Insert
		''' and Update paths through those properties, and by the column-value constructor. The
		''' field names sometimes differ in case from the stored names, for example
		''' Pk_FichaAlunoApoio holds "PK_FichaAlunoApoio".
		''' </summary>
		Public Structure Columns
			
			''' <summary>
			''' Every other member is Shared, and a Visual Basic Structure must declare at least one
			''' instance member, so this field lets the structure compile. It is never read.
			''' </summary>
			Dim x As Integer
			''' <summary>
			''' These strings must match the ColumnName values set in GetTableSchema, because
			''' GetColumnValue and SetColumnValue look up columns by these names.
			''' </summary>
			Public Shared Pk_FichaAlunoApoio As String = "PK_FichaAlunoApoio"
			Public Shared Fk_Aluno As String = "FK_Aluno"
			Public Shared Fk_Disciplina As String = "FK_Disciplina"
			Public Shared Fk_ProfessorApoio As String = "FK_ProfessorApoio"
			Public Shared Grupo As String = "Grupo"
			Public Shared AnoLectivo As String = "AnoLectivo"
			Public Shared EstadoFicha As String = "EstadoFicha"
			Public Shared PropostoEm As String = "PropostoEm"
			Public Shared AvaliadoEm As String = "AvaliadoEm"
			Public Shared AceiteEm As String = "AceiteEm"
			Public Shared JustifcacaoProfessor As String = "JustifcacaoProfessor"
			Public Shared JustifcacaoDirectorTurma As String = "JustifcacaoDirectorTurma"
			Public Shared JustifcacaoExecutivo As String = "JustifcacaoExecutivo"
			Public Shared TerminadoEm As String = "TerminadoEm"
			Public Shared AprovadoExecutivo As String = "AprovadoExecutivo"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			
		End Structure
		
		#End Region	
	End Class
	
End Namespace
