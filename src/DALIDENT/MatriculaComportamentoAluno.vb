' Maps one row of the M_MatriculaComportamentoAluno table, reached through the
' SubSonicProviderIdentificacao provider, onto a SubSonic active-record object. A shared table
' schema of 24 columns is built once, when first needed, and registered with that provider. Every
' constructor, the Schema property, CreateQuery and the positional column accessors all depend on
' that schema. Typed properties read and write row values through the column-name strings in the
' nested Columns structure, turning database NULLs into fixed fallbacks and offering paired
' HasValue flags to see or set NULL. The shared Insert and Update methods fill a fresh instance
' from their arguments and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIDENT
''' <summary>
''' Serializable lets instances go through .NET serialization. The XmlAttribute tags make the XML
''' serializer write each column as an attribute, and the XmlIgnore tags keep the derived HasValue
''' flags out of that output.
''' </summary>
<System.Serializable()> _
Public Class MatriculaComportamentoAluno
    Inherits SubSonic.ActiveRecord(Of MatriculaComportamentoAluno)
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Builds a new, unsaved record. The schema is ensured first, so column definitions exist
    ''' before any default is applied. The library's defaults are then set, and the object is
    ''' flagged new so that a later Save inserts a row rather than updating one.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub
     
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. When
    ''' useDatabaseDefaults is True, ForceDefaults is applied instead. When it is False, the record
    ''' starts with no defaults applied at all. In both cases the object is still marked new, so
    ''' Save will insert.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' Gives the constructors one shared defaults step. Each caller runs it only after SetSQLProps
    ''' has ensured the schema.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    
    ''' <summary>
    ''' Loads an existing row by primary key. The schema and the defaults come first, then LoadByKey
    ''' fills the object from the row whose PK_MatriculaComportamentoAluno matches keyID.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Loads a row by matching one column against a value. columnName is meant to be one of the
    ''' strings in the Columns structure, since those match the schema's column names exactly.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Shared and cheap to repeat: the work is in GetTableSchema, which does nothing once the
    ''' schema is initialized. That is why every constructor can call this first without rebuilding
    ''' anything.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
#End Region
  
#Region "Schema Accessor"
    ''' <summary>
    ''' Lazy accessor used by CreateQuery and by every *Column property. Shared code can run before
    ''' any instance exists, and then BaseSchema is still Nothing, so the schema is built on this
    ''' first read.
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
    ''' Declares the table and its columns. The order of the Add calls is a contract: the *Column
    ''' properties fetch columns by position, 0 for the key through 23 for DeletedBy. Inserting,
    ''' removing or reordering an Add here shifts every accessor that follows. Each ColumnName must
    ''' also equal the matching string in the Columns structure, because the properties look values
    ''' up by those strings.
    ''' </summary>
    Private Shared Sub GetTableSchema()         
        ' This guard stops repeated constructor calls from rebuilding the schema and from
        ' registering it with the provider a second time.
        If Not IsSchemaInitialized Then        
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_MatriculaComportamentoAluno", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' The collection starts empty and the Add calls below fill it; it ends with 24
            ' entries.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' The schema name is set so the table is addressed under the dbo schema rather than by
            ' its bare name.
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPkMatriculaComportamentoAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Index 0. This is the only primary key and the only non-nullable column.
            ' AutoIncrement means the database assigns the value on insert, which is why Insert
            ' has no key argument.
            colvarPkMatriculaComportamentoAluno.ColumnName = "PK_MatriculaComportamentoAluno"
            colvarPkMatriculaComportamentoAluno.DataType = DbType.Int32
            colvarPkMatriculaComportamentoAluno.MaxLength = 0
            colvarPkMatriculaComportamentoAluno.AutoIncrement = True
            colvarPkMatriculaComportamentoAluno.IsNullable = False
            colvarPkMatriculaComportamentoAluno.IsPrimaryKey = True
            colvarPkMatriculaComportamentoAluno.IsForeignKey = False
            colvarPkMatriculaComportamentoAluno.IsReadOnly = False
            schema.Columns.Add(colvarPkMatriculaComportamentoAluno)
            
            ' Index 1. Although the name reads like a foreign key, IsForeignKey is False, so the
            ' schema declares no link to another table. The same holds for every FK_ column in
            ' this list.
            Dim colvarFkAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkAluno.ColumnName = "FK_Aluno"
            colvarFkAluno.DataType = DbType.Int32
            colvarFkAluno.MaxLength = 0
            colvarFkAluno.AutoIncrement = False
            ' Every column after the key is declared nullable. The Integer?, Boolean? and
            ' DateTime? reads in the properties rely on this, together with their HasValue
            ' companions.
            colvarFkAluno.IsNullable = True
            colvarFkAluno.IsPrimaryKey = False
            colvarFkAluno.IsForeignKey = False
            colvarFkAluno.IsReadOnly = False
            schema.Columns.Add(colvarFkAluno)
            
            Dim colvarFkMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkMatricula.ColumnName = "FK_Matricula"
            colvarFkMatricula.DataType = DbType.Int32
            colvarFkMatricula.MaxLength = 0
            colvarFkMatricula.AutoIncrement = False
            colvarFkMatricula.IsNullable = True
            colvarFkMatricula.IsPrimaryKey = False
            colvarFkMatricula.IsForeignKey = False
            colvarFkMatricula.IsReadOnly = False
            schema.Columns.Add(colvarFkMatricula)
            
            ' Index 3, next in the run of nullable Int32 columns at indexes 1 to 6. Each has a
            ' property with a 0 fallback and a HasValue flag.
            Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkTurma.ColumnName = "FK_Turma"
            colvarFkTurma.DataType = DbType.Int32
            colvarFkTurma.MaxLength = 0
            colvarFkTurma.AutoIncrement = False
            colvarFkTurma.IsNullable = True
            colvarFkTurma.IsPrimaryKey = False
            colvarFkTurma.IsForeignKey = False
            colvarFkTurma.IsReadOnly = False
            schema.Columns.Add(colvarFkTurma)
            
            Dim colvarFkDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkDisciplina.ColumnName = "FK_Disciplina"
            colvarFkDisciplina.DataType = DbType.Int32
            colvarFkDisciplina.MaxLength = 0
            colvarFkDisciplina.AutoIncrement = False
            colvarFkDisciplina.IsNullable = True
            colvarFkDisciplina.IsPrimaryKey = False
            colvarFkDisciplina.IsForeignKey = False
            colvarFkDisciplina.IsReadOnly = False
            schema.Columns.Add(colvarFkDisciplina)
            
            Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkProfessor.ColumnName = "FK_Professor"
            colvarFkProfessor.DataType = DbType.Int32
            colvarFkProfessor.MaxLength = 0
            colvarFkProfessor.AutoIncrement = False
            colvarFkProfessor.IsNullable = True
            colvarFkProfessor.IsPrimaryKey = False
            colvarFkProfessor.IsForeignKey = False
            colvarFkProfessor.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessor)
            
            Dim colvarGrau As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarGrau.ColumnName = "Grau"
            colvarGrau.DataType = DbType.Int32
            colvarGrau.MaxLength = 0
            colvarGrau.AutoIncrement = False
            colvarGrau.IsNullable = True
            colvarGrau.IsPrimaryKey = False
            colvarGrau.IsForeignKey = False
            colvarGrau.IsReadOnly = False
            schema.Columns.Add(colvarGrau)
            
            Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarData.ColumnName = "Data"
            ' Index 7, a DateTime. When NULL, the Data property returns a fixed fallback DateTime
            ' rather than Nothing.
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schema.Columns.Add(colvarData)
            
            Dim colvarComportamento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarComportamento.ColumnName = "Comportamento"
            ' AnsiString is the non-Unicode string DbType. A MaxLength of 8000 makes this the
            ' widest text column in the table.
            colvarComportamento.DataType = DbType.AnsiString
            colvarComportamento.MaxLength = 8000
            colvarComportamento.AutoIncrement = False
            colvarComportamento.IsNullable = True
            colvarComportamento.IsPrimaryKey = False
            colvarComportamento.IsForeignKey = False
            colvarComportamento.IsReadOnly = False
            schema.Columns.Add(colvarComportamento)
            
            Dim colvarDisponivelParaEE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDisponivelParaEE.ColumnName = "DisponivelParaEE"
            ' Index 9, a nullable Boolean. Its property reads NULL as False.
            colvarDisponivelParaEE.DataType = DbType.Boolean
            colvarDisponivelParaEE.MaxLength = 0
            colvarDisponivelParaEE.AutoIncrement = False
            colvarDisponivelParaEE.IsNullable = True
            colvarDisponivelParaEE.IsPrimaryKey = False
            colvarDisponivelParaEE.IsForeignKey = False
            colvarDisponivelParaEE.IsReadOnly = False
            schema.Columns.Add(colvarDisponivelParaEE)
            
            Dim colvarFkRegistoDirectorTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Index 10. This name is cased Fk_RegistoDirectorTurma, while the other key-like
            ' columns use FK_. The Columns structure repeats this exact spelling, so the two must
            ' be changed together.
            colvarFkRegistoDirectorTurma.ColumnName = "Fk_RegistoDirectorTurma"
            colvarFkRegistoDirectorTurma.DataType = DbType.Int32
            colvarFkRegistoDirectorTurma.MaxLength = 0
            colvarFkRegistoDirectorTurma.AutoIncrement = False
            colvarFkRegistoDirectorTurma.IsNullable = True
            colvarFkRegistoDirectorTurma.IsPrimaryKey = False
            colvarFkRegistoDirectorTurma.IsForeignKey = False
            colvarFkRegistoDirectorTurma.IsReadOnly = False
            schema.Columns.Add(colvarFkRegistoDirectorTurma)
            
            Dim colvarHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraInicio.ColumnName = "HoraInicio"
            ' HoraInicio and HoraTermo hold times as text of up to 50 characters, not as DateTime.
            ' This class does no parsing, validation or ordering of them.
            colvarHoraInicio.DataType = DbType.AnsiString
            colvarHoraInicio.MaxLength = 50
            colvarHoraInicio.AutoIncrement = False
            colvarHoraInicio.IsNullable = True
            colvarHoraInicio.IsPrimaryKey = False
            colvarHoraInicio.IsForeignKey = False
            colvarHoraInicio.IsReadOnly = False
            schema.Columns.Add(colvarHoraInicio)
            
            Dim colvarHoraTermo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraTermo.ColumnName = "HoraTermo"
            colvarHoraTermo.DataType = DbType.AnsiString
            colvarHoraTermo.MaxLength = 50
            colvarHoraTermo.AutoIncrement = False
            colvarHoraTermo.IsNullable = True
            colvarHoraTermo.IsPrimaryKey = False
            colvarHoraTermo.IsForeignKey = False
            colvarHoraTermo.IsReadOnly = False
            schema.Columns.Add(colvarHoraTermo)
            
            Dim colvarConhecimentoDirecao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarConhecimentoDirecao.ColumnName = "ConhecimentoDirecao"
            colvarConhecimentoDirecao.DataType = DbType.Boolean
            colvarConhecimentoDirecao.MaxLength = 0
            colvarConhecimentoDirecao.AutoIncrement = False
            colvarConhecimentoDirecao.IsNullable = True
            colvarConhecimentoDirecao.IsPrimaryKey = False
            colvarConhecimentoDirecao.IsForeignKey = False
            colvarConhecimentoDirecao.IsReadOnly = False
            schema.Columns.Add(colvarConhecimentoDirecao)
            
            Dim colvarFkRegistoDisciplinar As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The column is FK_RegistoDisciplinar, while the property and structure field are
            ' named Fk_RegistoDisciplinar. Lookups work because the structure field holds the FK_
            ' string.
            colvarFkRegistoDisciplinar.ColumnName = "FK_RegistoDisciplinar"
            colvarFkRegistoDisciplinar.DataType = DbType.Int32
            colvarFkRegistoDisciplinar.MaxLength = 0
            colvarFkRegistoDisciplinar.AutoIncrement = False
            colvarFkRegistoDisciplinar.IsNullable = True
            colvarFkRegistoDisciplinar.IsPrimaryKey = False
            colvarFkRegistoDisciplinar.IsForeignKey = False
            colvarFkRegistoDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarFkRegistoDisciplinar)
            
            Dim colvarAnoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAnoLetivo.ColumnName = "AnoLetivo"
            colvarAnoLetivo.DataType = DbType.Int32
            colvarAnoLetivo.MaxLength = 0
            colvarAnoLetivo.AutoIncrement = False
            colvarAnoLetivo.IsNullable = True
            colvarAnoLetivo.IsPrimaryKey = False
            colvarAnoLetivo.IsForeignKey = False
            colvarAnoLetivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLetivo)
            
            Dim colvarAplicacaoOrigem As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAplicacaoOrigem.ColumnName = "AplicacaoOrigem"
            colvarAplicacaoOrigem.DataType = DbType.Int32
            colvarAplicacaoOrigem.MaxLength = 0
            colvarAplicacaoOrigem.AutoIncrement = False
            colvarAplicacaoOrigem.IsNullable = True
            colvarAplicacaoOrigem.IsPrimaryKey = False
            colvarAplicacaoOrigem.IsForeignKey = False
            colvarAplicacaoOrigem.IsReadOnly = False
            schema.Columns.Add(colvarAplicacaoOrigem)
            
            Dim colvarFkTabelaOrigem As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkTabelaOrigem.ColumnName = "FK_TabelaOrigem"
            colvarFkTabelaOrigem.DataType = DbType.Int32
            colvarFkTabelaOrigem.MaxLength = 0
            colvarFkTabelaOrigem.AutoIncrement = False
            colvarFkTabelaOrigem.IsNullable = True
            colvarFkTabelaOrigem.IsPrimaryKey = False
            colvarFkTabelaOrigem.IsForeignKey = False
            colvarFkTabelaOrigem.IsReadOnly = False
            schema.Columns.Add(colvarFkTabelaOrigem)
            
            ' CreatedOn through DeletedBy, at indexes 18 to 23, are ordinary writable columns
            ' here. Insert and Update assign them from their arguments like any other column.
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
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' The CreatedBy, ModifiedBy and DeletedBy text columns each allow up to 250
            ' characters.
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
            
            ' BaseSchema is what the Schema property returns from now on, so later reads skip the
            ' build.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("M_MatriculaComportamentoAluno",schema)
        End If
    End Sub
    
#End Region
    
#Region "Query Accessor"
	''' <summary>
	''' Returns a new SubSonic Query bound to this table. Reading Schema here guarantees the table
	''' definition exists even if no instance has been created yet.
	''' </summary>
	Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region
    
#Region "Properties"
    
		''' <summary>
		''' Key property. It is read as a plain Integer, not Integer?, because the key column is the
		''' one non-nullable column. Update assigns it to pick which row to change.
		''' </summary>
		<XmlAttribute("Pk_MatriculaComportamentoAluno")> _
		Public Property Pk_MatriculaComportamentoAluno() As Integer
		  Get
			  Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaComportamentoAluno)
		  End Get
		  Set
			  SetColumnValue(Columns.Pk_MatriculaComportamentoAluno, value)
		  End Set
		End Property
		  
		''' <summary>
		''' Pattern for each nullable Integer, Boolean and DateTime column: the main property hides
		''' NULL behind a fallback, and the paired HasValue property reports and controls NULL. For
		''' example, a row with FK_Aluno NULL reads Fk_Aluno = 0 and Fk_AlunoHasValue = False, while
		''' a row storing 0 reads Fk_Aluno = 0 and Fk_AlunoHasValue = True.
		''' </summary>
		<XmlAttribute("Fk_Aluno")> _ 
		Public Property Fk_Aluno() As Integer
		    Get
			    ' The two-argument If returns the nullable's value when present and 0 otherwise,
			    ' so callers never receive Nothing from this property.
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_Aluno), 0)
		    End Get
		    Set
			    ' Assigning any Integer stores a non-NULL value. Through this class, the only way
			    ' to store NULL in this column is to set Fk_AlunoHasValue to False.
			    SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this derived flag out of XML output, so the serialized form carries only
        ''' the Fk_Aluno attribute. A NULL therefore serializes as 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue () As Boolean 
            Get
                ' Reads the raw nullable value again instead of using Fk_Aluno, because that
                ' property has already turned NULL into 0 and could not reveal it.
                If(GetColumnValue(of Integer?)(Columns.Fk_Aluno)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                ' The current value is captured so that setting True only acts when the column is
                ' NULL.
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_Aluno)
                ' False always clears the column to NULL, whatever it held. True on a NULL column
                ' stores 0. True on a column that already holds a value leaves it alone, so 42
                ' stays 42.
                if value = False Then
                    SetColumnValue (Columns.Fk_Aluno, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_Aluno, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Same nullable pattern as Fk_Aluno. The fallback is 0, and 0 is also stored when
		''' Fk_MatriculaHasValue is set to True on a NULL column.
		''' </summary>
		<XmlAttribute("Fk_Matricula")> _ 
		Public Property Fk_Matricula() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_Matricula), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_Matricula, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_MatriculaHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_Matricula)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_Matricula)
                if value = False Then
                    SetColumnValue (Columns.Fk_Matricula, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_Matricula, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Same nullable pattern. A NULL FK_Turma reads as 0, and only Fk_TurmaHasValue separates
		''' it from a stored 0.
		''' </summary>
		<XmlAttribute("Fk_Turma")> _ 
		Public Property Fk_Turma() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_Turma), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_Turma)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_Turma)
                if value = False Then
                    SetColumnValue (Columns.Fk_Turma, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_Turma, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Same nullable pattern, with 0 standing in for NULL.
		''' </summary>
		<XmlAttribute("Fk_Disciplina")> _ 
		Public Property Fk_Disciplina() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_Disciplina), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_DisciplinaHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_Disciplina)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_Disciplina)
                if value = False Then
                    SetColumnValue (Columns.Fk_Disciplina, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_Disciplina, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Same nullable pattern, with 0 standing in for NULL.
		''' </summary>
		<XmlAttribute("Fk_Professor")> _ 
		Public Property Fk_Professor() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_Professor), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_Professor)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_Professor)
                if value = False Then
                    SetColumnValue (Columns.Fk_Professor, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_Professor, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Same nullable pattern. Grau reads 0 for NULL, so a real grade of 0 and a missing one
		''' differ only in GrauHasValue.
		''' </summary>
		<XmlAttribute("Grau")> _ 
		Public Property Grau() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Grau), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Grau, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property GrauHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Grau)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Grau)
                if value = False Then
                    SetColumnValue (Columns.Grau, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Grau, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' DateTime variant of the pattern. A NULL Data reads as the fixed fallback built in the
		''' getter. A stored value equal to that fallback reads exactly the same, so only
		''' DataHasValue tells them apart.
		''' </summary>
		<XmlAttribute("Data")> _ 
		Public Property Data() As DateTime
		    Get
			    Return If(GetColumnValue(Of DateTime?)(Columns.Data), new DateTime(1900, 1, 1))
		    End Get
		    Set
			    SetColumnValue(Columns.Data, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataHasValue () As Boolean 
            Get
                If(GetColumnValue(of DateTime?)(Columns.Data)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as DateTime? = GetColumnValue(of DateTime?)(Columns.Data)
                if value = False Then
                    SetColumnValue (Columns.Data, nothing)
                else if value = true and myVal is nothing Then
                    ' Setting DataHasValue to True on a NULL column stores that same fallback as a
                    ' real value. Afterwards Data looks unchanged, but DataHasValue reads True and
                    ' the column is no longer NULL.
                    SetColumnValue (Columns.Data, new DateTime(1900, 1, 1))
                End If 
            End Set
        End Property		  
		''' <summary>
		''' String columns get no HasValue companion and no fallback. The value passes straight
		''' through GetColumnValue and SetColumnValue, so any NULL handling is left to callers.
		''' </summary>
		<XmlAttribute("Comportamento")> _ 
		Public Property Comportamento() As String
		    Get
			    Return GetColumnValue(Of String)(Columns.Comportamento)
		    End Get
		    Set
			    SetColumnValue(Columns.Comportamento, value)
            End Set
        End Property
        		  
		''' <summary>
		''' Boolean variant. NULL reads as False, so a False here can mean either a stored False or
		''' NULL; DisponivelParaEEHasValue tells which.
		''' </summary>
		<XmlAttribute("DisponivelParaEE")> _ 
		Public Property DisponivelParaEE() As Boolean
		    Get
			    Return If(GetColumnValue(Of Boolean?)(Columns.DisponivelParaEE), false)
		    End Get
		    Set
			    SetColumnValue(Columns.DisponivelParaEE, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DisponivelParaEEHasValue () As Boolean 
            Get
                If(GetColumnValue(of Boolean?)(Columns.DisponivelParaEE)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Boolean? = GetColumnValue(of Boolean?)(Columns.DisponivelParaEE)
                if value = False Then
                    SetColumnValue (Columns.DisponivelParaEE, nothing)
                else if value = true and myVal is nothing Then
                    ' Setting the flag to True on a NULL column stores False. DisponivelParaEE
                    ' still reads False, but the column is no longer NULL.
                    SetColumnValue (Columns.DisponivelParaEE, false)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Backed by the Fk_RegistoDirectorTurma column string, whose casing differs from the FK_
		''' columns. It follows the Integer pattern with a 0 fallback.
		''' </summary>
		<XmlAttribute("Fk_RegistoDirectorTurma")> _ 
		Public Property Fk_RegistoDirectorTurma() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_RegistoDirectorTurma), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_RegistoDirectorTurma, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_RegistoDirectorTurmaHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_RegistoDirectorTurma)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_RegistoDirectorTurma)
                if value = False Then
                    SetColumnValue (Columns.Fk_RegistoDirectorTurma, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_RegistoDirectorTurma, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Plain text with no fallback. Whatever string is stored, including an empty one, comes
		''' back as is.
		''' </summary>
		<XmlAttribute("HoraInicio")> _ 
		Public Property HoraInicio() As String
		    Get
			    Return GetColumnValue(Of String)(Columns.HoraInicio)
		    End Get
		    Set
			    SetColumnValue(Columns.HoraInicio, value)
            End Set
        End Property
        		  
		<XmlAttribute("HoraTermo")> _ 
		Public Property HoraTermo() As String
		    Get
			    Return GetColumnValue(Of String)(Columns.HoraTermo)
		    End Get
		    Set
			    SetColumnValue(Columns.HoraTermo, value)
            End Set
        End Property
        		  
		''' <summary>
		''' Same Boolean pattern as DisponivelParaEE: NULL reads as False, and
		''' ConhecimentoDirecaoHasValue separates the two cases.
		''' </summary>
		<XmlAttribute("ConhecimentoDirecao")> _ 
		Public Property ConhecimentoDirecao() As Boolean
		    Get
			    Return If(GetColumnValue(Of Boolean?)(Columns.ConhecimentoDirecao), false)
		    End Get
		    Set
			    SetColumnValue(Columns.ConhecimentoDirecao, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ConhecimentoDirecaoHasValue () As Boolean 
            Get
                If(GetColumnValue(of Boolean?)(Columns.ConhecimentoDirecao)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Boolean? = GetColumnValue(of Boolean?)(Columns.ConhecimentoDirecao)
                if value = False Then
                    SetColumnValue (Columns.ConhecimentoDirecao, nothing)
                else if value = true and myVal is nothing Then
                    ' As with the other Boolean flag, marking a NULL column as having a value
                    ' stores False.
                    SetColumnValue (Columns.ConhecimentoDirecao, false)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Integer pattern with a 0 fallback. The getter and setter go through the structure field
		''' that holds the FK_RegistoDisciplinar string.
		''' </summary>
		<XmlAttribute("Fk_RegistoDisciplinar")> _ 
		Public Property Fk_RegistoDisciplinar() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_RegistoDisciplinar), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_RegistoDisciplinar, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_RegistoDisciplinarHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_RegistoDisciplinar)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_RegistoDisciplinar)
                if value = False Then
                    SetColumnValue (Columns.Fk_RegistoDisciplinar, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_RegistoDisciplinar, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Integer pattern with a 0 fallback. A missing AnoLetivo reads as 0, not as an empty
		''' value.
		''' </summary>
		<XmlAttribute("AnoLetivo")> _ 
		Public Property AnoLetivo() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.AnoLetivo), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.AnoLetivo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AnoLetivoHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.AnoLetivo)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.AnoLetivo)
                if value = False Then
                    SetColumnValue (Columns.AnoLetivo, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.AnoLetivo, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Integer pattern with a 0 fallback. AplicacaoOrigemHasValue shows whether the 0 is real.
		''' </summary>
		<XmlAttribute("AplicacaoOrigem")> _ 
		Public Property AplicacaoOrigem() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.AplicacaoOrigem, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AplicacaoOrigemHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.AplicacaoOrigem)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.AplicacaoOrigem)
                if value = False Then
                    SetColumnValue (Columns.AplicacaoOrigem, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.AplicacaoOrigem, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' Integer pattern with a 0 fallback.
		''' </summary>
		<XmlAttribute("Fk_TabelaOrigem")> _ 
		Public Property Fk_TabelaOrigem() As Integer
		    Get
			    Return If(GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem), 0)
		    End Get
		    Set
			    SetColumnValue(Columns.Fk_TabelaOrigem, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_TabelaOrigemHasValue () As Boolean 
            Get
                If(GetColumnValue(of Integer?)(Columns.Fk_TabelaOrigem)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as Integer? = GetColumnValue(of Integer?)(Columns.Fk_TabelaOrigem)
                if value = False Then
                    SetColumnValue (Columns.Fk_TabelaOrigem, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.Fk_TabelaOrigem, 0)
                End If 
            End Set
        End Property
        		  
		''' <summary>
		''' DateTime pattern. A NULL CreatedOn reads as the same fixed fallback used by Data,
		''' ModifiedOn and DeletedOn.
		''' </summary>
		<XmlAttribute("CreatedOn")> _ 
		Public Property CreatedOn() As DateTime
		    Get
			    Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn), new DateTime(1900, 1, 1))
		    End Get
		    Set
			    SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue () As Boolean 
            Get
                If(GetColumnValue(of DateTime?)(Columns.CreatedOn)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as DateTime? = GetColumnValue(of DateTime?)(Columns.CreatedOn)
                if value = False Then
                    SetColumnValue (Columns.CreatedOn, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.CreatedOn, new DateTime(1900, 1, 1))
                End If 
            End Set
        End Property		  
		''' <summary>
		''' Text property with no fallback. It is written only through this setter, Insert or
		''' Update.
		''' </summary>
		<XmlAttribute("CreatedBy")> _ 
		Public Property CreatedBy() As String
		    Get
			    Return GetColumnValue(Of String)(Columns.CreatedBy)
		    End Get
		    Set
			    SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property
        		  
		''' <summary>
		''' DateTime pattern with the fixed fallback. ModifiedOnHasValue reveals whether the column
		''' is NULL.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _ 
		Public Property ModifiedOn() As DateTime
		    Get
			    Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn), new DateTime(1900, 1, 1))
		    End Get
		    Set
			    SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue () As Boolean 
            Get
                If(GetColumnValue(of DateTime?)(Columns.ModifiedOn)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as DateTime? = GetColumnValue(of DateTime?)(Columns.ModifiedOn)
                if value = False Then
                    SetColumnValue (Columns.ModifiedOn, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.ModifiedOn, new DateTime(1900, 1, 1))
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
        		  
		''' <summary>
		''' DateTime pattern. DeletedOn reads the fixed fallback when NULL, so check
		''' DeletedOnHasValue before treating the value as a real time.
		''' </summary>
		<XmlAttribute("DeletedOn")> _ 
		Public Property DeletedOn() As DateTime
		    Get
			    Return If(GetColumnValue(Of DateTime?)(Columns.DeletedOn), new DateTime(1900, 1, 1))
		    End Get
		    Set
			    SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DeletedOnHasValue () As Boolean 
            Get
                If(GetColumnValue(of DateTime?)(Columns.DeletedOn)) Is Nothing
                    Return False
                else
                    return True
                End If
            End Get
            Set             
                Dim myVal as DateTime? = GetColumnValue(of DateTime?)(Columns.DeletedOn)
                if value = False Then
                    SetColumnValue (Columns.DeletedOn, nothing)
                else if value = true and myVal is nothing Then
                    SetColumnValue (Columns.DeletedOn, new DateTime(1900, 1, 1))
                End If 
            End Set
        End Property		  
		''' <summary>
		''' Last text property, with no fallback or HasValue flag, like the other strings.
		''' </summary>
		<XmlAttribute("DeletedBy")> _ 
		Public Property DeletedBy() As String
		    Get
			    Return GetColumnValue(Of String)(Columns.DeletedBy)
		    End Get
		    Set
			    SetColumnValue(Columns.DeletedBy, value)
            End Set
        End Property	
#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds a new record from 23 arguments, one per column except the auto-increment key, and
    ''' saves it as an insert. Every Integer, Boolean and DateTime property is assigned, so none of
    ''' those columns can be left NULL through this method. Passing 0, False or an unset DateTime
    ''' stores that value. Only the string arguments pass through unchanged.
    ''' </summary>
    Public Shared Sub Insert(Byval varFk_Aluno As Integer,Byval varFk_Matricula As Integer,Byval varFk_Turma As Integer,Byval varFk_Disciplina As Integer,Byval varFk_Professor As Integer,Byval varGrau As Integer,Byval varData As DateTime,Byval varComportamento As String,Byval varDisponivelParaEE As Boolean,Byval varFk_RegistoDirectorTurma As Integer,Byval varHoraInicio As String,Byval varHoraTermo As String,Byval varConhecimentoDirecao As Boolean,Byval varFk_RegistoDisciplinar As Integer,Byval varAnoLetivo As Integer,Byval varAplicacaoOrigem As Integer,Byval varFk_TabelaOrigem As Integer,Byval varCreatedOn As DateTime,Byval varCreatedBy As String,Byval varModifiedOn As DateTime,Byval varModifiedBy As String,Byval varDeletedOn As DateTime,Byval varDeletedBy As String)
		' The parameterless constructor marks the object new and applies defaults. The assignments
		' below then overwrite every column but the key.
		Dim item As New MatriculaComportamentoAluno()
		
		
		item.Fk_Aluno = varFk_Aluno
		item.Fk_Matricula = varFk_Matricula
		item.Fk_Turma = varFk_Turma
		item.Fk_Disciplina = varFk_Disciplina
		item.Fk_Professor = varFk_Professor
		item.Grau = varGrau
		item.Data = varData
		item.Comportamento = varComportamento
		item.DisponivelParaEE = varDisponivelParaEE
		item.Fk_RegistoDirectorTurma = varFk_RegistoDirectorTurma
		item.HoraInicio = varHoraInicio
		item.HoraTermo = varHoraTermo
		item.ConhecimentoDirecao = varConhecimentoDirecao
		item.Fk_RegistoDisciplinar = varFk_RegistoDisciplinar
		item.AnoLetivo = varAnoLetivo
		item.AplicacaoOrigem = varAplicacaoOrigem
		item.Fk_TabelaOrigem = varFk_TabelaOrigem
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		item.DeletedOn = varDeletedOn
		item.DeletedBy = varDeletedBy
	
		' Picks the name passed to Save. Inside an ASP.NET request it uses the request user's
		' identity name. Elsewhere, such as a service or batch job, it uses the current thread
		' principal's identity name.
		If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
    End Sub
    
	
    ''' <summary>
    ''' Overwrites the row whose key is varPk_MatriculaComportamentoAluno without reading it first.
    ''' Every column, including the Created, Modified and Deleted ones, is assigned from the
    ''' arguments, so callers must pass the current values of any column they mean to keep. As with
    ''' Insert, no Integer, Boolean or DateTime column can be set to NULL here.
    ''' </summary>
    Public Shared Sub Update(Byval varPk_MatriculaComportamentoAluno As Integer,Byval varFk_Aluno As Integer,Byval varFk_Matricula As Integer,Byval varFk_Turma As Integer,Byval varFk_Disciplina As Integer,Byval varFk_Professor As Integer,Byval varGrau As Integer,Byval varData As DateTime,Byval varComportamento As String,Byval varDisponivelParaEE As Boolean,Byval varFk_RegistoDirectorTurma As Integer,Byval varHoraInicio As String,Byval varHoraTermo As String,Byval varConhecimentoDirecao As Boolean,Byval varFk_RegistoDisciplinar As Integer,Byval varAnoLetivo As Integer,Byval varAplicacaoOrigem As Integer,Byval varFk_TabelaOrigem As Integer,Byval varCreatedOn As DateTime,Byval varCreatedBy As String,Byval varModifiedOn As DateTime,Byval varModifiedBy As String,Byval varDeletedOn As DateTime,Byval varDeletedBy As String)
		' A fresh instance, not loaded from the database. The key and the IsNew flag set below are
		' what turn Save into an update.
		Dim item As New MatriculaComportamentoAluno()
		
		' The key selects the target row. It is the only value here not also accepted by Insert.
		item.Pk_MatriculaComportamentoAluno = varPk_MatriculaComportamentoAluno
		
		item.Fk_Aluno = varFk_Aluno
		item.Fk_Matricula = varFk_Matricula
		item.Fk_Turma = varFk_Turma
		item.Fk_Disciplina = varFk_Disciplina
		item.Fk_Professor = varFk_Professor
		item.Grau = varGrau
		item.Data = varData
		item.Comportamento = varComportamento
		item.DisponivelParaEE = varDisponivelParaEE
		item.Fk_RegistoDirectorTurma = varFk_RegistoDirectorTurma
		item.HoraInicio = varHoraInicio
		item.HoraTermo = varHoraTermo
		item.ConhecimentoDirecao = varConhecimentoDirecao
		item.Fk_RegistoDisciplinar = varFk_RegistoDisciplinar
		item.AnoLetivo = varAnoLetivo
		item.AplicacaoOrigem = varAplicacaoOrigem
		item.Fk_TabelaOrigem = varFk_TabelaOrigem
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		item.DeletedOn = varDeletedOn
		item.DeletedBy = varDeletedBy
	
		' Must come after construction, because the constructor called MarkNew. Without this line,
		' Save would insert a new row instead of updating the one named by the key.
		item.IsNew = False
		
		' Same choice of user name as Insert: the request identity when an HttpContext exists,
		' otherwise the thread principal.
		If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
    End Sub
	
#End Region
	
#Region "Columns Struct"
	''' <summary>
	''' Positional accessors. Each returns Schema.Columns at the index matching the order the
	''' columns were added in GetTableSchema, here 0 for the key. Each stays correct only while that
	''' order is unchanged.
	''' </summary>
	Public Shared ReadOnly Property Pk_MatriculaComportamentoAlunoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(0)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(1)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(2)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(3)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(4)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(5)
		End Get
	End Property
	Public Shared ReadOnly Property GrauColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(6)
		End Get
	End Property
	''' <summary>
	''' Index 7 returns the Data column, the eighth one added.
	''' </summary>
	Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(7)
		End Get
	End Property
	Public Shared ReadOnly Property ComportamentoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(8)
		End Get
	End Property
	Public Shared ReadOnly Property DisponivelParaEEColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(9)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_RegistoDirectorTurmaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(10)
		End Get
	End Property
	Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(11)
		End Get
	End Property
	Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(12)
		End Get
	End Property
	Public Shared ReadOnly Property ConhecimentoDirecaoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(13)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_RegistoDisciplinarColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(14)
		End Get
	End Property
	Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(15)
		End Get
	End Property
	Public Shared ReadOnly Property AplicacaoOrigemColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(16)
		End Get
	End Property
	Public Shared ReadOnly Property Fk_TabelaOrigemColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(17)
		End Get
	End Property
	''' <summary>
	''' Indexes 18 to 23 cover the Created, Modified and Deleted columns, the last six added.
	''' </summary>
	Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(18)
		End Get
	End Property
	Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(19)
		End Get
	End Property
	Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(20)
		End Get
	End Property
	Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(21)
		End Get
	End Property
	Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(22)
		End Get
	End Property
	''' <summary>
	''' Index 23 is the last entry, matching the 24 columns the schema declares.
	''' </summary>
	Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(23)
		End Get
	End Property
	
	
#End Region	

#Region "Columns Struct"
	''' <summary>
	''' Holds the column-name strings that the properties pass to GetColumnValue and SetColumnValue.
	''' Callers can also pass them to the column-and-value constructor. Each must equal the
	''' ColumnName given in GetTableSchema, including case; for example, Fk_RegistoDisciplinar maps
	''' to FK_RegistoDisciplinar.
	''' </summary>
	Public Structure Columns		
		''' <summary>
		''' A Visual Basic Structure must declare at least one instance member, and this field meets
		''' that rule. It holds no column data.
		''' </summary>
		Dim x as Integer
		 ''' <summary>
		 ''' Shared fields, so they are read as Columns.Name without creating an instance of the
		 ''' structure.
		 ''' </summary>
		 Public Shared Pk_MatriculaComportamentoAluno As String = "PK_MatriculaComportamentoAluno"
		 Public Shared Fk_Aluno As String = "FK_Aluno"
		 Public Shared Fk_Matricula As String = "FK_Matricula"
		 Public Shared Fk_Turma As String = "FK_Turma"
		 Public Shared Fk_Disciplina As String = "FK_Disciplina"
		 Public Shared Fk_Professor As String = "FK_Professor"
		 Public Shared Grau As String = "Grau"
		 Public Shared Data As String = "Data"
		 Public Shared Comportamento As String = "Comportamento"
		 Public Shared DisponivelParaEE As String = "DisponivelParaEE"
		 ''' <summary>
		 ''' Unlike the other key-like entries, this string keeps the Fk_ casing, matching its
		 ''' schema entry.
		 ''' </summary>
		 Public Shared Fk_RegistoDirectorTurma As String = "Fk_RegistoDirectorTurma"
		 Public Shared HoraInicio As String = "HoraInicio"
		 Public Shared HoraTermo As String = "HoraTermo"
		 Public Shared ConhecimentoDirecao As String = "ConhecimentoDirecao"
		 Public Shared Fk_RegistoDisciplinar As String = "FK_RegistoDisciplinar"
		 Public Shared AnoLetivo As String = "AnoLetivo"
		 Public Shared AplicacaoOrigem As String = "AplicacaoOrigem"
		 Public Shared Fk_TabelaOrigem As String = "FK_TabelaOrigem"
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
