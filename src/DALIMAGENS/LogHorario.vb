' Maps rows of the dbo.LogHorario table to objects through SubSonic's ActiveRecord base, with the
' table layout described in code rather than read from the database. Every constructor first runs
' SetSQLProps. That builds the column schema once, stores it in BaseSchema and registers it with
' the SubSonicProviderImagens provider. The instance properties then read and write values by the
' column-name keys in the Columns structure. Nullable date and integer columns appear as plain
' values that fall back to 1900-01-01 or 0 when null, each with a companion HasValue property that
' reports and controls nullness. The shared Insert and Update methods fill a whole record from
' arguments and save it under the current web or thread user name, and the typed column accessors
' fetch schema columns by position.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIMAGENS
''' <summary>
''' Instances can be binary-serialized, and the XmlAttribute and XmlIgnore markings on the
''' properties decide what XmlSerializer emits: each value property becomes an attribute and the
''' HasValue flags are left out.
''' </summary>
<Serializable()> _
Public Class LogHorario
    Inherits ActiveRecord(Of LogHorario)
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Creates an unsaved record; the schema is built before the defaults step so that step has
    ''' column information to work from.
    ''' </summary>
    Public Sub New()
      SetSQLProps
      InitSetDefaults
      ' MarkNew flags the record as new, so a later Save inserts a row instead of updating one.
      MarkNew()
    End Sub
    
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls InitSetDefaults, so with False no
    ''' defaults step runs at all; either way the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
      SetSQLProps
      If useDatabaseDefaults Then
        ' Only the True path applies ForceDefaults.
        ForceDefaults()
      End If
      MarkNew()
    End Sub
    
    ''' <summary>
    ''' Wrapper shared by the parameterless, key and column constructors so they all run the same
    ''' defaults step.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults
    End Sub
    
    ''' <summary>
    ''' Loads the row whose PK_LogHorario equals keyID; MarkNew is not called here, so the
    ''' new-or-existing state is left to LoadByKey.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps
      InitSetDefaults
      LoadByKey(keyID)
    End Sub
     
    ''' <summary>
    ''' Loads by matching an arbitrary column, for example LoadByParam(Columns.Tipo, value); the
    ''' name should be one of the Columns strings so it matches a ColumnName in the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps
        InitSetDefaults
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Shared so the Schema property can call it before any instance exists; every constructor
    ''' calls it first so the schema is in place before defaults or loading run.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
#End Region

#Region "Schema and Query Accessor"
	''' <summary>
	''' Lazily builds the schema on first access, so static callers such as CreateQuery and the
	''' typed column properties work even if no instance has been constructed yet.
	''' </summary>
	Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' BaseSchema stays Nothing until GetTableSchema has assigned it once.
            If BaseSchema Is Nothing Then
                SetSQLProps
            End If
            Return BaseSchema
        End Get
    End Property
    
    ''' <summary>
    ''' Builds the table description only when IsSchemaInitialized is False. The Columns.Add order
    ''' fixes each column's index, and the typed column properties at the end of the class rely on
    ''' it: PK_LogHorario is index 0 and DeletedBy is index 18.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("LogHorario", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPk_LogHorario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPk_LogHorario.ColumnName = "PK_LogHorario"
            colvarPk_LogHorario.DataType = DbType.Int32
            ' Length 0 is used for every Int32 and DateTime column here; only the string and
            ' binary columns carry a length.
            colvarPk_LogHorario.MaxLength = 0
            ' The key is auto-incremented by the database, which is why Insert never sets
            ' Pk_LogHorario.
            colvarPk_LogHorario.AutoIncrement = true
            colvarPk_LogHorario.IsNullable = false
            colvarPk_LogHorario.IsPrimaryKey = true
            colvarPk_LogHorario.IsForeignKey = false
            colvarPk_LogHorario.IsReadOnly = false
            schema.Columns.Add(colvarPk_LogHorario)
            
            Dim colvarIp As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIp.ColumnName = "IP"
            ' AnsiString is DbType's non-Unicode string type; every text column in this table uses
            ' it, with IP limited to 50.
            colvarIp.DataType = DbType.AnsiString
            colvarIp.MaxLength = 50
            colvarIp.AutoIncrement = false
            ' Every column except the key is nullable, which is why the date and integer
            ' properties below need HasValue companions.
            colvarIp.IsNullable = true
            colvarIp.IsPrimaryKey = false
            colvarIp.IsForeignKey = false
            colvarIp.IsReadOnly = false
            schema.Columns.Add(colvarIp)
            
            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.AnsiString
            colvarTipo.MaxLength = 250
            colvarTipo.AutoIncrement = false
            colvarTipo.IsNullable = true
            colvarTipo.IsPrimaryKey = false
            colvarTipo.IsForeignKey = false
            colvarTipo.IsReadOnly = false
            schema.Columns.Add(colvarTipo)
            
            Dim colvarAnoTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAnoTurma.ColumnName = "AnoTurma"
            colvarAnoTurma.DataType = DbType.AnsiString
            colvarAnoTurma.MaxLength = 50
            colvarAnoTurma.AutoIncrement = false
            colvarAnoTurma.IsNullable = true
            colvarAnoTurma.IsPrimaryKey = false
            colvarAnoTurma.IsForeignKey = false
            colvarAnoTurma.IsReadOnly = false
            schema.Columns.Add(colvarAnoTurma)
            
            Dim colvarTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTurma.ColumnName = "Turma"
            colvarTurma.DataType = DbType.AnsiString
            colvarTurma.MaxLength = 250
            colvarTurma.AutoIncrement = false
            colvarTurma.IsNullable = true
            colvarTurma.IsPrimaryKey = false
            colvarTurma.IsForeignKey = false
            colvarTurma.IsReadOnly = false
            schema.Columns.Add(colvarTurma)
            
            Dim colvarDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDisciplina.ColumnName = "Disciplina"
            colvarDisciplina.DataType = DbType.AnsiString
            colvarDisciplina.MaxLength = 250
            colvarDisciplina.AutoIncrement = false
            colvarDisciplina.IsNullable = true
            colvarDisciplina.IsPrimaryKey = false
            colvarDisciplina.IsForeignKey = false
            colvarDisciplina.IsReadOnly = false
            schema.Columns.Add(colvarDisciplina)
            
            Dim colvarProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarProfessor.ColumnName = "Professor"
            colvarProfessor.DataType = DbType.AnsiString
            colvarProfessor.MaxLength = 250
            colvarProfessor.AutoIncrement = false
            colvarProfessor.IsNullable = true
            colvarProfessor.IsPrimaryKey = false
            colvarProfessor.IsForeignKey = false
            colvarProfessor.IsReadOnly = false
            schema.Columns.Add(colvarProfessor)
            
            Dim colvarDataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataInicio.ColumnName = "DataInicio"
            ' DateTime and nullable, so the DataInicio property turns a null here into 1900-01-01.
            colvarDataInicio.DataType = DbType.DateTime
            colvarDataInicio.MaxLength = 0
            colvarDataInicio.AutoIncrement = false
            colvarDataInicio.IsNullable = true
            colvarDataInicio.IsPrimaryKey = false
            colvarDataInicio.IsForeignKey = false
            colvarDataInicio.IsReadOnly = false
            schema.Columns.Add(colvarDataInicio)
            
            Dim colvarDataTermo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataTermo.ColumnName = "DataTermo"
            colvarDataTermo.DataType = DbType.DateTime
            colvarDataTermo.MaxLength = 0
            colvarDataTermo.AutoIncrement = false
            colvarDataTermo.IsNullable = true
            colvarDataTermo.IsPrimaryKey = false
            colvarDataTermo.IsForeignKey = false
            colvarDataTermo.IsReadOnly = false
            schema.Columns.Add(colvarDataTermo)
            
            Dim colvarAplicacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAplicacao.ColumnName = "Aplicacao"
            ' Nullable Int32, so the Aplicacao property turns a null here into 0.
            colvarAplicacao.DataType = DbType.Int32
            colvarAplicacao.MaxLength = 0
            colvarAplicacao.AutoIncrement = false
            colvarAplicacao.IsNullable = true
            colvarAplicacao.IsPrimaryKey = false
            colvarAplicacao.IsForeignKey = false
            colvarAplicacao.IsReadOnly = false
            schema.Columns.Add(colvarAplicacao)
            
            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            ' 2147483647 is Integer.MaxValue; Descricao and Ficheiro are the only columns given
            ' this length, while the other text columns stop at 50 or 250.
            colvarDescricao.MaxLength = 2147483647
            colvarDescricao.AutoIncrement = false
            colvarDescricao.IsNullable = true
            colvarDescricao.IsPrimaryKey = false
            colvarDescricao.IsForeignKey = false
            colvarDescricao.IsReadOnly = false
            schema.Columns.Add(colvarDescricao)
            
            Dim colvarFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFicheiro.ColumnName = "Ficheiro"
            ' Binary column read and written as a Byte array by the Ficheiro property.
            colvarFicheiro.DataType = DbType.Binary
            colvarFicheiro.MaxLength = 2147483647
            colvarFicheiro.AutoIncrement = false
            colvarFicheiro.IsNullable = true
            colvarFicheiro.IsPrimaryKey = false
            colvarFicheiro.IsForeignKey = false
            colvarFicheiro.IsReadOnly = false
            schema.Columns.Add(colvarFicheiro)
            
            Dim colvarNomeFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNomeFicheiro.ColumnName = "NomeFicheiro"
            colvarNomeFicheiro.DataType = DbType.AnsiString
            colvarNomeFicheiro.MaxLength = 250
            colvarNomeFicheiro.AutoIncrement = false
            colvarNomeFicheiro.IsNullable = true
            colvarNomeFicheiro.IsPrimaryKey = false
            colvarNomeFicheiro.IsForeignKey = false
            colvarNomeFicheiro.IsReadOnly = false
            schema.Columns.Add(colvarNomeFicheiro)
            
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The last six columns pair a DateTime with a 250-character text column, and Insert
            ' and Update take an argument for each of them.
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
            
            ' Once assigned, Schema returns this table and no longer calls SetSQLProps.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderImagens").AddSchema("LogHorario",schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Returns a SubSonic Query over this table; going through Schema builds the schema first if
    ''' needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
#End Region

#Region "Props"
  
    ''' <summary>
    ''' The XML attribute name Pk_LogHorario differs in case from the database column PK_LogHorario;
    ''' the Columns key carries the database spelling.
    ''' </summary>
    <XmlAttribute("Pk_LogHorario")> _
    Public Property Pk_LogHorario() As Integer
      Get
        Return GetColumnValue(Of Integer)(Columns.Pk_LogHorario)
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Pk_LogHorario, value)
      End Set
    End Property
    
    ''' <summary>
    ''' Each string property passes straight through to its column with no fallback value, unlike
    ''' the date and integer properties.
    ''' </summary>
    <XmlAttribute("Ip")> _
    Public Property Ip() As String
      Get
        Return GetColumnValue(Of String)(Columns.Ip)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Ip, value)
      End Set
    End Property
    
    <XmlAttribute("Tipo")> _
    Public Property Tipo() As String
      Get
        Return GetColumnValue(Of String)(Columns.Tipo)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Tipo, value)
      End Set
    End Property
    
    <XmlAttribute("AnoTurma")> _
    Public Property AnoTurma() As String
      Get
        Return GetColumnValue(Of String)(Columns.AnoTurma)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.AnoTurma, value)
      End Set
    End Property
    
    <XmlAttribute("Turma")> _
    Public Property Turma() As String
      Get
        Return GetColumnValue(Of String)(Columns.Turma)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Turma, value)
      End Set
    End Property
    
    <XmlAttribute("Disciplina")> _
    Public Property Disciplina() As String
      Get
        Return GetColumnValue(Of String)(Columns.Disciplina)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Disciplina, value)
      End Set
    End Property
    
    <XmlAttribute("Professor")> _
    Public Property Professor() As String
      Get
        Return GetColumnValue(Of String)(Columns.Professor)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Professor, value)
      End Set
    End Property
    
    <XmlAttribute("DataInicio")> _
    Public Property DataInicio() As DateTime
      Get
        ' The column is read as a nullable date so that null can be detected instead of failing
        ' the conversion to DateTime.
        Dim tmpValue as Nullable(of DateTime) = GetColumnValue(Of Nullable(of DateTime))(Columns.DataInicio)
        If Not tmpValue.HasValue Then
          ' A null column reads as 1900-01-01, so a stored 1900-01-01 and a null look the same
          ' here; DataInicioHasValue tells them apart. The XML attribute also carries 1900-01-01
          ' for a null column.
          Return new DateTime(1900, 1, 1)
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        ' Always stores a non-null date; to clear the column, set DataInicioHasValue to False.
        SetColumnValue(Columns.DataInicio, value)
      End Set
    End Property
    
      ''' <summary>
      ''' Reading reports whether the stored value is non-null. Writing False stores null. Writing
      ''' True stores 1900-01-01 only when the column is null and leaves an existing date alone, so
      ''' True on a null column makes the getter still return 1900-01-01 while HasValue becomes
      ''' True.
      ''' </summary>
      <XmlIgnore()> _
      Public Property DataInicioHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          ' The current value is read first so that True never overwrites a date already present.
          Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio)
          If Not Value Then
            SetColumnValue(Columns.DataInicio, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            SetColumnValue(Columns.DataInicio, new DateTime(1900, 1, 1))
          End If
        End Set
      End Property
      
    ''' <summary>
    ''' Same null handling as DataInicio: null reads as 1900-01-01, and DataTermoHasValue reports
    ''' and sets nullness.
    ''' </summary>
    <XmlAttribute("DataTermo")> _
    Public Property DataTermo() As DateTime
      Get
        Dim tmpValue as Nullable(of DateTime) = GetColumnValue(Of Nullable(of DateTime))(Columns.DataTermo)
        If Not tmpValue.HasValue Then
          Return new DateTime(1900, 1, 1)
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.DataTermo, value)
      End Set
    End Property
    
      ''' <summary>
      ''' Mirrors DataInicioHasValue for DataTermo, including the 1900-01-01 fill when set to True
      ''' on a null column.
      ''' </summary>
      <XmlIgnore()> _
      Public Property DataTermoHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataTermo).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataTermo)
          If Not Value Then
            SetColumnValue(Columns.DataTermo, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            SetColumnValue(Columns.DataTermo, new DateTime(1900, 1, 1))
          End If
        End Set
      End Property
      
    <XmlAttribute("Aplicacao")> _
    Public Property Aplicacao() As Integer
      Get
        ' Null reads as 0, so a stored 0 and a null look identical through this getter;
        ' AplicacaoHasValue distinguishes them.
        Dim tmpValue as Nullable(of Integer) = GetColumnValue(Of Nullable(of Integer))(Columns.Aplicacao)
        If Not tmpValue.HasValue Then
          Return 0
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As Integer)
        ' Always stores a number; clearing the column goes through AplicacaoHasValue = False.
        SetColumnValue(Columns.Aplicacao, value)
      End Set
    End Property
    
      <XmlIgnore()> _
      Public Property AplicacaoHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of Integer))(Columns.Aplicacao).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          ' Setting True on a null column stores 0, so the getter keeps returning 0 while HasValue
          ' turns True; setting True on a stored 7 leaves the 7 in place.
          Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Aplicacao)
          If Not Value Then
            SetColumnValue(Columns.Aplicacao, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            SetColumnValue(Columns.Aplicacao, 0)
          End If
        End Set
      End Property
      
    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
      Get
        Return GetColumnValue(Of String)(Columns.Descricao)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Descricao, value)
      End Set
    End Property
    
    <XmlAttribute("Ficheiro")> _
    Public Property Ficheiro() As byte()
      Get
        ' Returns the bytes held in the column; XmlSerializer writes a Byte array attribute as
        ' base64 text.
        Return GetColumnValue(Of byte())(Columns.Ficheiro)
      End Get
      Set(ByVal value As byte())
        SetColumnValue(Columns.Ficheiro, value)
      End Set
    End Property
    
    <XmlAttribute("NomeFicheiro")> _
    Public Property NomeFicheiro() As String
      Get
        ' Plain pass-through for the file name text stored beside the binary column.
        Return GetColumnValue(Of String)(Columns.NomeFicheiro)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.NomeFicheiro, value)
      End Set
    End Property
    
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
      Get
        ' CreatedOn, ModifiedOn and DeletedOn use the same 1900-01-01 fallback and HasValue
        ' pattern as DataInicio.
        Dim tmpValue as Nullable(of DateTime) = GetColumnValue(Of Nullable(of DateTime))(Columns.CreatedOn)
        If Not tmpValue.HasValue Then
          Return new DateTime(1900, 1, 1)
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.CreatedOn, value)
      End Set
    End Property
    
      <XmlIgnore()> _
      Public Property CreatedOnHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
          If Not Value Then
            SetColumnValue(Columns.CreatedOn, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            ' Setting True on a null CreatedOn stores 1900-01-01, not the current time.
            SetColumnValue(Columns.CreatedOn, new DateTime(1900, 1, 1))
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
    
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
      Get
        Dim tmpValue as Nullable(of DateTime) = GetColumnValue(Of Nullable(of DateTime))(Columns.ModifiedOn)
        If Not tmpValue.HasValue Then
          Return new DateTime(1900, 1, 1)
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.ModifiedOn, value)
      End Set
    End Property
    
      <XmlIgnore()> _
      Public Property ModifiedOnHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
          If Not Value Then
            SetColumnValue(Columns.ModifiedOn, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            SetColumnValue(Columns.ModifiedOn, new DateTime(1900, 1, 1))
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
    
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
      Get
        Dim tmpValue as Nullable(of DateTime) = GetColumnValue(Of Nullable(of DateTime))(Columns.DeletedOn)
        ' A null DeletedOn reads as 1900-01-01, not as DateTime's default value, so tests for a
        ' missing date must use DeletedOnHasValue instead of comparing with a default DateTime.
        If Not tmpValue.HasValue Then
          Return new DateTime(1900, 1, 1)
        Else
          Return tmpValue.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.DeletedOn, value)
      End Set
    End Property
    
      <XmlIgnore()> _
      Public Property DeletedOnHasValue() As Boolean
        Get
          If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn).HasValue Then
            Return True
          Else
            Return False
          End If
        End Get
        Set(ByVal Value As Boolean)
          Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
          If Not Value Then
            SetColumnValue(Columns.DeletedOn, Nothing)
          ElseIf Value = True And Not valueInDb.HasValue Then
            SetColumnValue(Columns.DeletedOn, new DateTime(1900, 1, 1))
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


#Region "Columns Struct"
    ''' <summary>
    ''' Column-name keys passed to GetColumnValue and SetColumnValue; each string must equal a
    ''' ColumnName given in GetTableSchema, or the property using it would not find its column.
    ''' </summary>
    Public Structure Columns
        
        Dim x as Integer
        
        ''' <summary>
        ''' Uppercase PK, matching the database column rather than the property name.
        ''' </summary>
        Public Shared Pk_LogHorario As String = "PK_LogHorario"
        ''' <summary>
        ''' Uppercase IP, again following the database column name.
        ''' </summary>
        Public Shared Ip As String = "IP"
        Public Shared Tipo As String = "Tipo"
        Public Shared AnoTurma As String = "AnoTurma"
        Public Shared Turma As String = "Turma"
        Public Shared Disciplina As String = "Disciplina"
        Public Shared Professor As String = "Professor"
        Public Shared DataInicio As String = "DataInicio"
        Public Shared DataTermo As String = "DataTermo"
        Public Shared Aplicacao As String = "Aplicacao"
        Public Shared Descricao As String = "Descricao"
        Public Shared Ficheiro As String = "Ficheiro"
        Public Shared NomeFicheiro As String = "NomeFicheiro"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region

#Region "Shared Methods"
    ''' <summary>
    ''' Creates and saves one new row from every non-key column, leaving the key to the
    ''' auto-increment. The date and Aplicacao parameters are not nullable, so this method always
    ''' writes a value to those columns and cannot insert null there; for that, build an instance
    ''' and set the HasValue flags to False before Save.
    ''' </summary>
    Public Shared Sub Insert(varIp As String, varTipo As String, varAnoTurma As String, varTurma As String, varDisciplina As String, varProfessor As String, varDataInicio As DateTime, varDataTermo As DateTime, varAplicacao As Integer, varDescricao As String, varFicheiro As Byte(), varNomeFicheiro As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' The parameterless constructor marks the item new, so Save inserts.
        Dim item As New LogHorario()
        
        item.Ip = varIp
        
        item.Tipo = varTipo
        
        item.AnoTurma = varAnoTurma
        
        item.Turma = varTurma
        
        item.Disciplina = varDisciplina
        
        item.Professor = varProfessor
        
        item.DataInicio = varDataInicio
        
        item.DataTermo = varDataTermo
        
        item.Aplicacao = varAplicacao
        
        item.Descricao = varDescricao
        
        item.Ficheiro = varFicheiro
        
        item.NomeFicheiro = varNomeFicheiro
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.DeletedOn = varDeletedOn
        
        item.DeletedBy = varDeletedBy
        
        ' When there is no HttpContext, as outside a web request, the thread principal's identity
        ' name is passed to Save instead.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    ''' <summary>
    ''' Overwrites the row identified by varPk_LogHorario without loading it first, so every column
    ''' takes its argument value; callers must pass current values for any column they do not mean
    ''' to change. As with Insert, the dates and Aplicacao cannot be set to null here.
    ''' </summary>
    Public Shared Sub Update(varPk_LogHorario As Integer, varIp As String, varTipo As String, varAnoTurma As String, varTurma As String, varDisciplina As String, varProfessor As String, varDataInicio As DateTime, varDataTermo As DateTime, varAplicacao As Integer, varDescricao As String, varFicheiro As Byte(), varNomeFicheiro As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' A fresh item starts marked new; setting the key and IsNew = false below turns the save
        ' into an update of that row.
        Dim item As New LogHorario()
        
        item.Pk_LogHorario = varPk_LogHorario
        
        item.Ip = varIp
        
        item.Tipo = varTipo
        
        item.AnoTurma = varAnoTurma
        
        item.Turma = varTurma
        
        item.Disciplina = varDisciplina
        
        item.Professor = varProfessor
        
        item.DataInicio = varDataInicio
        
        item.DataTermo = varDataTermo
        
        item.Aplicacao = varAplicacao
        
        item.Descricao = varDescricao
        
        item.Ficheiro = varFicheiro
        
        item.NomeFicheiro = varNomeFicheiro
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.DeletedOn = varDeletedOn
        
        item.DeletedBy = varDeletedBy
        
        ' Without this, Save would treat the item as new and insert a row instead of updating row
        ' varPk_LogHorario.
        item.IsNew = false
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
#End Region

#Region "Typed Columns"
    
    ''' <summary>
    ''' The typed column accessors return schema columns by position and go through Schema, so the
    ''' schema is built on first use; index 0 is the key because it is added first in
    ''' GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_LogHorarioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property IpColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property AnoTurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    Public Shared ReadOnly Property ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property DataInicioColumn() As TableSchema.TableColumn
        Get
            ' Index 7 is DataInicio, the eighth column added.
            Return Schema.Columns(7)
        End Get
    End Property
    
    Public Shared ReadOnly Property DataTermoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    
    Public Shared ReadOnly Property AplicacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    
    Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
        Get
            ' Index 10 is Descricao, the eleventh column added; inserting a column earlier in
            ' GetTableSchema would shift this and every later index.
            Return Schema.Columns(10)
        End Get
    End Property
    
    Public Shared ReadOnly Property FicheiroColumn() As TableSchema.TableColumn
        Get
            ' Index 11 is the binary Ficheiro column, added right after Descricao.
            Return Schema.Columns(11)
        End Get
    End Property
    
    Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property
    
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
    
    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property
    
    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            ' Index 18 is the last of the 19 columns added, so no index above 18 exists in this
            ' schema.
            Return Schema.Columns(18)
        End Get
    End Property
    
#End Region
    
End Class
End Namespace
