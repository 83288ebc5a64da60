' Maps rows of the D_Turma table to Turma objects built on SubSonic's ActiveRecord. Each
' constructor first builds the 18-column schema once and registers it with the SubSonicProvider.
' The parameterless and defaults constructors then mark a fresh record new, while the other two
' apply defaults and load a row by key or by column value. Typed properties read and write values
' through the names in the Columns structure. The shared Insert and Update helpers copy every
' argument onto a new instance and save it under the web user's name or, without a web request,
' the thread principal's name.
Imports Model, System.Transactions, System.Web.HttpContext
Imports GalmelioMais.Core, GalmelioMais.Core.Ext
Imports SubSonic
Imports System.Xml.Serialization
Namespace DAL

''' <summary>
''' ActiveRecord class for the D_Turma table.
''' </summary>

<Serializable()> _
Partial Public Class Turma
    Inherits ActiveRecord(Of Turma)
   
#Region ".ctors and Default Settings"
   
    ''' <summary>
    ''' Builds the schema and marks the record new without calling InitSetDefaults. Unlike the key
    ''' and column constructors, no defaults are applied before fields are assigned, so Insert's
    ''' values are the record's only values.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        Me.MarkNew()
    End Sub
    
    
    ''' <summary>
    ''' With False, neither ForceDefaults nor SetDefaults runs; with True, ForceDefaults is used. In
    ''' both cases the record is marked new, so Save inserts it.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        Me.MarkNew()
    End Sub
    
   
    ''' <summary>
    ''' This is the default step shared by the key and column constructors, run before a row is
    ''' loaded.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    
    ''' <summary>
    ''' Defaults come first and LoadByKey after, so values read from the matching row replace them.
    ''' The record is not marked new, so Save on it updates.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Like the key constructor, but the row is chosen by a column value, e.g. ("Fk_Ano", 5) looks
    ''' for a row whose Fk_Ano is 5.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Every constructor calls this first. The guard in GetTableSchema keeps repeated calls from
    ''' rebuilding the table.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region
   
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so shared members such as CreateQuery work before any
    ''' Turma instance exists.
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
        ' The whole build, including provider registration, runs once per type. Later constructors
        ' pass straight through this guard.
        If Not IsSchemaInitialized Then
        'Schema declaration
        
            Dim schema As New TableSchema.Table("D_Turma", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The columns are added in the order that follows, and that order is the order of
            ' Schema.Columns.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPkTurma As New TableSchema.TableColumn(schema)
            ' This auto-increment primary key is filled by the database, which is why Insert takes
            ' no Pk_Turma argument.
            colvarPkTurma.ColumnName = "PK_Turma"
            colvarPkTurma.DataType = DbType.Int32
            colvarPkTurma.MaxLength = 0
            colvarPkTurma.AutoIncrement = True
            colvarPkTurma.IsNullable = False
            colvarPkTurma.IsPrimaryKey = True
            colvarPkTurma.IsForeignKey = False
            colvarPkTurma.IsReadOnly = False
            schema.Columns.Add(colvarPkTurma)
            
            Dim colvarFkAno As New TableSchema.TableColumn(schema)
            ' Fk_Ano and every other Fk_ column in this table are declared with IsForeignKey
            ' False, so the schema records no relation for any of them.
            colvarFkAno.ColumnName = "Fk_Ano"
            colvarFkAno.DataType = DbType.Int32
            colvarFkAno.MaxLength = 0
            colvarFkAno.AutoIncrement = False
            colvarFkAno.IsNullable = False
            colvarFkAno.IsPrimaryKey = False
            colvarFkAno.IsForeignKey = False
            colvarFkAno.IsReadOnly = False
            schema.Columns.Add(colvarFkAno)
            
            Dim colvarAnoLectivo As New TableSchema.TableColumn(schema)
            ' Every column after the key is declared non-nullable, so each of the 17 must hold a
            ' value when the row is written.
            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.Int32
            colvarAnoLectivo.MaxLength = 0
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = False
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLectivo)
            
            Dim colvarDesignacao As New TableSchema.TableColumn(schema)
            colvarDesignacao.ColumnName = "Designacao"
            ' Designacao uses DbType.String, the Unicode type, with a 50-character limit.
            ' CreatedBy and ModifiedBy use AnsiString instead.
            colvarDesignacao.DataType = DbType.String
            colvarDesignacao.MaxLength = 50
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = False
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schema.Columns.Add(colvarDesignacao)
            
            Dim colvarNumeroOfertaCurso As New TableSchema.TableColumn(schema)
            colvarNumeroOfertaCurso.ColumnName = "NumeroOfertaCurso"
            ' NumeroOfertaCurso is a plain non-null integer; the schema sets no range on it.
            colvarNumeroOfertaCurso.DataType = DbType.Int32
            colvarNumeroOfertaCurso.MaxLength = 0
            colvarNumeroOfertaCurso.AutoIncrement = False
            colvarNumeroOfertaCurso.IsNullable = False
            colvarNumeroOfertaCurso.IsPrimaryKey = False
            colvarNumeroOfertaCurso.IsForeignKey = False
            colvarNumeroOfertaCurso.IsReadOnly = False
            schema.Columns.Add(colvarNumeroOfertaCurso)
            
            Dim colvarFkProfessorDirectorTurma As New TableSchema.TableColumn(schema)
            ' Fk_ProfessorDirectorTurma and Fk_ProfessorDirectorCurso each have a matching
            ' _Deleted column near the end of the schema. The four are independent columns with no
            ' link declared between them.
            colvarFkProfessorDirectorTurma.ColumnName = "Fk_ProfessorDirectorTurma"
            colvarFkProfessorDirectorTurma.DataType = DbType.Int32
            colvarFkProfessorDirectorTurma.MaxLength = 0
            colvarFkProfessorDirectorTurma.AutoIncrement = False
            colvarFkProfessorDirectorTurma.IsNullable = False
            colvarFkProfessorDirectorTurma.IsPrimaryKey = False
            colvarFkProfessorDirectorTurma.IsForeignKey = False
            colvarFkProfessorDirectorTurma.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessorDirectorTurma)
            
            Dim colvarFkProfessorDirectorCurso As New TableSchema.TableColumn(schema)
            colvarFkProfessorDirectorCurso.ColumnName = "Fk_ProfessorDirectorCurso"
            colvarFkProfessorDirectorCurso.DataType = DbType.Int32
            colvarFkProfessorDirectorCurso.MaxLength = 0
            colvarFkProfessorDirectorCurso.AutoIncrement = False
            colvarFkProfessorDirectorCurso.IsNullable = False
            colvarFkProfessorDirectorCurso.IsPrimaryKey = False
            colvarFkProfessorDirectorCurso.IsForeignKey = False
            colvarFkProfessorDirectorCurso.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessorDirectorCurso)
            
            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are ordinary columns in this schema.
            ' Nothing in this class fills them, so Insert and Update take them as arguments.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = False
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' With MaxLength -1, the schema sets no positive length limit on CreatedBy. ModifiedBy
            ' is declared the same way.
            colvarCreatedBy.MaxLength = -1
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = False
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = False
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = -1
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = False
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)
            
            Dim colvarDTDiaSemanaAtende As New TableSchema.TableColumn(schema)
            ' DTDiaSemanaAtende and Fk_TempoLectivoDTTempoAtende are both plain non-null integers;
            ' the schema enforces no range on either.
            colvarDTDiaSemanaAtende.ColumnName = "DTDiaSemanaAtende"
            colvarDTDiaSemanaAtende.DataType = DbType.Int32
            colvarDTDiaSemanaAtende.MaxLength = 0
            colvarDTDiaSemanaAtende.AutoIncrement = False
            colvarDTDiaSemanaAtende.IsNullable = False
            colvarDTDiaSemanaAtende.IsPrimaryKey = False
            colvarDTDiaSemanaAtende.IsForeignKey = False
            colvarDTDiaSemanaAtende.IsReadOnly = False
            schema.Columns.Add(colvarDTDiaSemanaAtende)
            
            Dim colvarFkTempoLectivoDTTempoAtende As New TableSchema.TableColumn(schema)
            colvarFkTempoLectivoDTTempoAtende.ColumnName = "Fk_TempoLectivoDTTempoAtende"
            colvarFkTempoLectivoDTTempoAtende.DataType = DbType.Int32
            colvarFkTempoLectivoDTTempoAtende.MaxLength = 0
            colvarFkTempoLectivoDTTempoAtende.AutoIncrement = False
            colvarFkTempoLectivoDTTempoAtende.IsNullable = False
            colvarFkTempoLectivoDTTempoAtende.IsPrimaryKey = False
            colvarFkTempoLectivoDTTempoAtende.IsForeignKey = False
            colvarFkTempoLectivoDTTempoAtende.IsReadOnly = False
            schema.Columns.Add(colvarFkTempoLectivoDTTempoAtende)
            
            Dim colvarFkEscolaAgrupamento As New TableSchema.TableColumn(schema)
            ' Fk_EscolaAgrupamento is a non-null integer like the other Fk_ columns, with no
            ' relation declared.
            colvarFkEscolaAgrupamento.ColumnName = "Fk_EscolaAgrupamento"
            colvarFkEscolaAgrupamento.DataType = DbType.Int32
            colvarFkEscolaAgrupamento.MaxLength = 0
            colvarFkEscolaAgrupamento.AutoIncrement = False
            colvarFkEscolaAgrupamento.IsNullable = False
            colvarFkEscolaAgrupamento.IsPrimaryKey = False
            colvarFkEscolaAgrupamento.IsForeignKey = False
            colvarFkEscolaAgrupamento.IsReadOnly = False
            schema.Columns.Add(colvarFkEscolaAgrupamento)
            
            Dim colvarExportarTurmaParaMISI As New TableSchema.TableColumn(schema)
            ' ExportarTurmaParaMISI and ExportarFSE are non-null booleans, so a saved row always
            ' holds True or False for each.
            colvarExportarTurmaParaMISI.ColumnName = "ExportarTurmaParaMISI"
            colvarExportarTurmaParaMISI.DataType = DbType.Boolean
            colvarExportarTurmaParaMISI.MaxLength = 0
            colvarExportarTurmaParaMISI.AutoIncrement = False
            colvarExportarTurmaParaMISI.IsNullable = False
            colvarExportarTurmaParaMISI.IsPrimaryKey = False
            colvarExportarTurmaParaMISI.IsForeignKey = False
            colvarExportarTurmaParaMISI.IsReadOnly = False
            schema.Columns.Add(colvarExportarTurmaParaMISI)
            
            Dim colvarExportarFSE As New TableSchema.TableColumn(schema)
            colvarExportarFSE.ColumnName = "ExportarFSE"
            colvarExportarFSE.DataType = DbType.Boolean
            colvarExportarFSE.MaxLength = 0
            colvarExportarFSE.AutoIncrement = False
            colvarExportarFSE.IsNullable = False
            colvarExportarFSE.IsPrimaryKey = False
            colvarExportarFSE.IsForeignKey = False
            colvarExportarFSE.IsReadOnly = False
            schema.Columns.Add(colvarExportarFSE)
            
            Dim colvarFkProfessorDirectorCurso_Deleted As New TableSchema.TableColumn(schema)
            ' The two _Deleted columns are ordinary non-null integers added after the boolean
            ' flags, as the last two entries of Schema.Columns.
            colvarFkProfessorDirectorCurso_Deleted.ColumnName = "Fk_ProfessorDirectorCurso_Deleted"
            colvarFkProfessorDirectorCurso_Deleted.DataType = DbType.Int32
            colvarFkProfessorDirectorCurso_Deleted.MaxLength = 0
            colvarFkProfessorDirectorCurso_Deleted.AutoIncrement = False
            colvarFkProfessorDirectorCurso_Deleted.IsNullable = False
            colvarFkProfessorDirectorCurso_Deleted.IsPrimaryKey = False
            colvarFkProfessorDirectorCurso_Deleted.IsForeignKey = False
            colvarFkProfessorDirectorCurso_Deleted.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessorDirectorCurso_Deleted)
            
            Dim colvarFkProfessorDirectorTurma_Deleted As New TableSchema.TableColumn(schema)
            colvarFkProfessorDirectorTurma_Deleted.ColumnName = "Fk_ProfessorDirectorTurma_Deleted"
            colvarFkProfessorDirectorTurma_Deleted.DataType = DbType.Int32
            colvarFkProfessorDirectorTurma_Deleted.MaxLength = 0
            colvarFkProfessorDirectorTurma_Deleted.AutoIncrement = False
            colvarFkProfessorDirectorTurma_Deleted.IsNullable = False
            colvarFkProfessorDirectorTurma_Deleted.IsPrimaryKey = False
            colvarFkProfessorDirectorTurma_Deleted.IsForeignKey = False
            colvarFkProfessorDirectorTurma_Deleted.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessorDirectorTurma_Deleted)
            
            ' BaseSchema is set before the provider registration, so the Schema property already
            ' returns the table when AddSchema runs.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_Turma",schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Returns a query over the whole D_Turma table, reading Schema so the table is built first if
    ''' needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
#End Region    
    
#Region "Props"
  
    <XmlAttribute("Pk_Turma")> _
    Public Property Pk_Turma() As Integer
        Get
            ' Read as a plain Integer. Update callers supply this value to pick the row being
            ' written.
            Return GetColumnValue(Of Integer)(Columns.Pk_Turma)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_Turma, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_Ano")> _
    Public Property Fk_Ano() As Integer
        Get
            ' Every column is non-nullable, so each property reads its value directly as Integer,
            ' String, DateTime or Boolean, with no HasValue companion.
            Return GetColumnValue(Of Integer)(Columns.Fk_Ano)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Ano, value)
        End Set
    End Property
  
    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.AnoLectivo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property
  
    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            ' Returned as stored. The 50-character limit is only declared in the schema; nothing
            ' here trims or checks the value.
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property
  
    <XmlAttribute("NumeroOfertaCurso")> _
    Public Property NumeroOfertaCurso() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.NumeroOfertaCurso)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NumeroOfertaCurso, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_ProfessorDirectorTurma")> _
    Public Property Fk_ProfessorDirectorTurma() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ProfessorDirectorTurma)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDirectorTurma, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_ProfessorDirectorCurso")> _
    Public Property Fk_ProfessorDirectorCurso() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ProfessorDirectorCurso)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDirectorCurso, value)
        End Set
    End Property
  
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' The DateTime is read directly, with no Nullable wrapper, since the column cannot be
            ' NULL.
            Return GetColumnValue(Of DateTime)(Columns.CreatedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
  
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' CreatedBy is read and written like any other column; this class never fills it from
            ' the current user.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
  
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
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
  
    <XmlAttribute("DTDiaSemanaAtende")> _
    Public Property DTDiaSemanaAtende() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.DTDiaSemanaAtende)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.DTDiaSemanaAtende, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_TempoLectivoDTTempoAtende")> _
    Public Property Fk_TempoLectivoDTTempoAtende() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_TempoLectivoDTTempoAtende)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivoDTTempoAtende, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_EscolaAgrupamento")> _
    Public Property Fk_EscolaAgrupamento() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_EscolaAgrupamento)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_EscolaAgrupamento, value)
        End Set
    End Property
  
    <XmlAttribute("ExportarTurmaParaMISI")> _
    Public Property ExportarTurmaParaMISI() As Boolean
        Get
            ' Read as a Boolean. Because the column is non-null, there is no HasValue companion
            ' property.
            Return GetColumnValue(Of Boolean)(Columns.ExportarTurmaParaMISI)
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.ExportarTurmaParaMISI, value)
        End Set
    End Property
  
    <XmlAttribute("ExportarFSE")> _
    Public Property ExportarFSE() As Boolean
        Get
            Return GetColumnValue(Of Boolean)(Columns.ExportarFSE)
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.ExportarFSE, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_ProfessorDirectorCurso_Deleted")> _
    Public Property Fk_ProfessorDirectorCurso_Deleted() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ProfessorDirectorCurso_Deleted)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDirectorCurso_Deleted, value)
        End Set
    End Property
  
    <XmlAttribute("Fk_ProfessorDirectorTurma_Deleted")> _
    Public Property Fk_ProfessorDirectorTurma_Deleted() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ProfessorDirectorTurma_Deleted)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorDirectorTurma_Deleted, value)
        End Set
    End Property
  
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Each field holds the exact column name used by GetColumnValue and SetColumnValue. These
    ''' strings must match the ColumnName values in GetTableSchema, e.g. Pk_Turma maps to PK_Turma
    ''' with an upper-case PK.
    ''' </summary>
    Public Structure Columns
        
        Shared Pk_Turma As String = "PK_Turma"
        Shared Fk_Ano As String = "Fk_Ano"
        Shared AnoLectivo As String = "AnoLectivo"
        Shared Designacao As String = "Designacao"
        Shared NumeroOfertaCurso As String = "NumeroOfertaCurso"
        Shared Fk_ProfessorDirectorTurma As String = "Fk_ProfessorDirectorTurma"
        Shared Fk_ProfessorDirectorCurso As String = "Fk_ProfessorDirectorCurso"
        Shared CreatedOn As String = "CreatedOn"
        Shared CreatedBy As String = "CreatedBy"
        Shared ModifiedOn As String = "ModifiedOn"
        Shared ModifiedBy As String = "ModifiedBy"
        Shared DTDiaSemanaAtende As String = "DTDiaSemanaAtende"
        Shared Fk_TempoLectivoDTTempoAtende As String = "Fk_TempoLectivoDTTempoAtende"
        Shared Fk_EscolaAgrupamento As String = "Fk_EscolaAgrupamento"
        Shared ExportarTurmaParaMISI As String = "ExportarTurmaParaMISI"
        Shared ExportarFSE As String = "ExportarFSE"
        Shared Fk_ProfessorDirectorCurso_Deleted As String = "Fk_ProfessorDirectorCurso_Deleted"
        Shared Fk_ProfessorDirectorTurma_Deleted As String = "Fk_ProfessorDirectorTurma_Deleted"
        Dim x As Integer
    End Structure
#End Region    
    
#Region "Typed Methods"

    
    ''' <summary>
    ''' Takes all 17 non-key columns in schema order and builds through the parameterless
    ''' constructor. No defaults are applied, so the record's values are exactly the arguments,
    ''' including the Created and Modified fields, and the database assigns the key.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Ano As Integer,varAnoLectivo As Integer,varDesignacao As String,varNumeroOfertaCurso As Integer,varFk_ProfessorDirectorTurma As Integer,varFk_ProfessorDirectorCurso As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDTDiaSemanaAtende As Integer,varFk_TempoLectivoDTTempoAtende As Integer,varFk_EscolaAgrupamento As Integer,varExportarTurmaParaMISI As Boolean,varExportarFSE As Boolean,varFk_ProfessorDirectorCurso_Deleted As Integer,varFk_ProfessorDirectorTurma_Deleted As Integer)
	    Dim item As New Turma()
        
		item.Fk_Ano = varFk_Ano
        
		item.AnoLectivo = varAnoLectivo
        
		item.Designacao = varDesignacao
        
		item.NumeroOfertaCurso = varNumeroOfertaCurso
        
		item.Fk_ProfessorDirectorTurma = varFk_ProfessorDirectorTurma
        
		item.Fk_ProfessorDirectorCurso = varFk_ProfessorDirectorCurso
        
		item.CreatedOn = varCreatedOn
        
		item.CreatedBy = varCreatedBy
        
		item.ModifiedOn = varModifiedOn
        
		item.ModifiedBy = varModifiedBy
        
		item.DTDiaSemanaAtende = varDTDiaSemanaAtende
        
		item.Fk_TempoLectivoDTTempoAtende = varFk_TempoLectivoDTTempoAtende
        
		item.Fk_EscolaAgrupamento = varFk_EscolaAgrupamento
        
		item.ExportarTurmaParaMISI = varExportarTurmaParaMISI
        
		item.ExportarFSE = varExportarFSE
        
		item.Fk_ProfessorDirectorCurso_Deleted = varFk_ProfessorDirectorCurso_Deleted
        
		item.Fk_ProfessorDirectorTurma_Deleted = varFk_ProfessorDirectorTurma_Deleted
        
        ' Saves under the web request's user name when an HttpContext exists, otherwise under the
        ' thread principal's name, e.g. for code running outside a request.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
   
    ''' <summary>
    ''' MarkOld and IsLoaded are set on a blank record instead of loading the row, so Save updates
    ''' the row whose key is varPk_Turma. All 17 columns are overwritten, including CreatedOn and
    ''' CreatedBy.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_Turma As Integer,varFk_Ano As Integer,varAnoLectivo As Integer,varDesignacao As String,varNumeroOfertaCurso As Integer,varFk_ProfessorDirectorTurma As Integer,varFk_ProfessorDirectorCurso As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDTDiaSemanaAtende As Integer,varFk_TempoLectivoDTTempoAtende As Integer,varFk_EscolaAgrupamento As Integer,varExportarTurmaParaMISI As Boolean,varExportarFSE As Boolean,varFk_ProfessorDirectorCurso_Deleted As Integer,varFk_ProfessorDirectorTurma_Deleted As Integer)
	    Dim item As New Turma()
	    
		item.MarkOld()
		item.IsLoaded = True
		
		' The key is assigned after the record is marked old, so it selects the row to update
		' rather than being inserted.
		item.Pk_Turma = varPk_Turma
		
		item.Fk_Ano = varFk_Ano
		
		item.AnoLectivo = varAnoLectivo
		
		item.Designacao = varDesignacao
		
		item.NumeroOfertaCurso = varNumeroOfertaCurso
		
		item.Fk_ProfessorDirectorTurma = varFk_ProfessorDirectorTurma
		
		item.Fk_ProfessorDirectorCurso = varFk_ProfessorDirectorCurso
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.DTDiaSemanaAtende = varDTDiaSemanaAtende
		
		item.Fk_TempoLectivoDTTempoAtende = varFk_TempoLectivoDTTempoAtende
		
		item.Fk_EscolaAgrupamento = varFk_EscolaAgrupamento
		
		item.ExportarTurmaParaMISI = varExportarTurmaParaMISI
		
		item.ExportarFSE = varExportarFSE
		
		item.Fk_ProfessorDirectorCurso_Deleted = varFk_ProfessorDirectorCurso_Deleted
		
		item.Fk_ProfessorDirectorTurma_Deleted = varFk_ProfessorDirectorTurma_Deleted
		
        ' Same user-name choice as Insert: the web request first, the thread principal otherwise.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
    
End Class

End Namespace
