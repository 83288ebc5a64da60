' Maps one disciplinary-record table (M_RegistoDisciplinar on the dbo schema) onto a SubSonic
' ActiveRecord entity with typed properties, nullable-flag companions and shared insert/update
' helpers. The table schema is built once, on first need, by GetTableSchema, stored in BaseSchema
' and registered with the "SubSonicProviderIdentificacao" provider. Every constructor and the
' Schema property reach it through SetSQLProps, so column metadata exists before defaults are
' applied or a row is loaded. Property getters and setters go through
' GetColumnValue/SetColumnValue keyed by the strings in Columns, and nullable integer and date
' columns pair a plain value (0 or 1900-01-01 when null) with a HasValue flag. The static column
' accessors return schema columns by ordinal position, so they depend on the order in which
' GetTableSchema adds the columns.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIDENT
<Serializable()> _
Partial Public Class RegistoDisciplinar
    Inherits ActiveRecord(Of RegistoDisciplinar)
    ''' <summary>
    ''' Name strings used as keys for GetColumnValue and SetColumnValue. The string values, not the
    ''' field names, must match the ColumnName set in GetTableSchema. For example, the field
    ''' Pk_RegistoDisciplinar carries "PK_RegistoDisciplinar", and those casings differ.
    ''' </summary>
    Structure Columns
        Dim x As Integer

        ''' <summary>
        ''' Key string for the auto-increment primary key. The Pk_RegistoDisciplinar property uses
        ''' it, and the shared Update method depends on it to target a row.
        ''' </summary>
        Public Shared Pk_RegistoDisciplinar As String = "PK_RegistoDisciplinar"
        Public Shared NumProcessoDisciplinar As String = "NumProcessoDisciplinar"
        Public Shared AnoLetivo As String = "AnoLetivo"
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared Fk_Matricula As String = "FK_Matricula"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared DataOcorrencia As String = "DataOcorrencia"
        Public Shared Fk_MotivoDisciplinar As String = "FK_MotivoDisciplinar"
        Public Shared Observacoes As String = "Observacoes"
        Public Shared Fk_PenaDisciplinar As String = "FK_PenaDisciplinar"
        Public Shared DataPena As String = "DataPena"
        Public Shared ObservacoesMedidas As String = "ObservacoesMedidas"
        Public Shared Fk_Relator As String = "FK_Relator"
        Public Shared AplicacaoOrigem As String = "AplicacaoOrigem"
        Public Shared Fk_TabelaOrigem As String = "FK_TabelaOrigem"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure

#Region " Constructors "
    ''' <summary>
    ''' Order matters here: the schema must exist before SetDefaults can look up columns, and
    ''' MarkNew comes last. The instance then starts as an unsaved record whose Save performs an
    ''' insert.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Applies no in-code defaults. When useDatabaseDefaults is True it calls ForceDefaults instead
    ''' of SetDefaults. When it is False, no default step runs at all, and columns stay at whatever
    ''' the base class holds for a fresh record. The record is still marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then ForceDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Thin wrapper so the three constructors that want in-code defaults share one call site.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Populates the instance from the row whose primary key equals keyID. Defaults run first, so
    ''' any column the load does not overwrite keeps its default. Unlike the parameterless
    ''' constructor, it does not call MarkNew, so the record's new or loaded state comes from
    ''' LoadByKey.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub


    ''' <summary>
    ''' Loads by an arbitrary column, where columnName should be one of the Columns strings. It
    ''' follows the same order as the key constructor: schema, then defaults, then the load.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region " Schema and Query Accessor  "
    ''' <summary>
    ''' Single entry point for making sure the shared schema exists. It is called by every
    ''' constructor and lazily by the Schema property.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Lazy accessor: when BaseSchema has not been set yet, it builds it on the spot. Shared
    ''' callers such as CreateQuery and the column accessors therefore work without any instance
    ''' having been constructed.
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
    ''' Builds the column metadata only when IsSchemaInitialized is false, so repeated constructor
    ''' calls do not rebuild or re-register the schema. Each column is described by name, DbType,
    ''' maximum length and key/nullability flags. Columns are added in a fixed order that the
    ''' ordinal accessors at the end of the class rely on.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("M_RegistoDisciplinar", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' Starts from an empty collection so the Add calls below define the complete column
            ' list and its order, with ordinals 0 through 20.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"

            ' Ordinal 0. It is Int32, auto-increment and the only primary key, which is why the
            ' shared Insert method never assigns it and leaves the value to the database.
            Dim colvarPkRegistoDisciplinar As New TableSchema.TableColumn(schema)
            colvarPkRegistoDisciplinar.ColumnName = "PK_RegistoDisciplinar"
            colvarPkRegistoDisciplinar.DataType = DbType.Int32
            colvarPkRegistoDisciplinar.MaxLength = 0
            colvarPkRegistoDisciplinar.AutoIncrement = True
            colvarPkRegistoDisciplinar.IsNullable = False
            colvarPkRegistoDisciplinar.IsPrimaryKey = True
            colvarPkRegistoDisciplinar.IsForeignKey = False
            colvarPkRegistoDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarPkRegistoDisciplinar)

            ' Ordinal 1: a nullable ANSI string capped at 255 characters.
            Dim colvarNumProcessoDisciplinar As New TableSchema.TableColumn(schema)
            colvarNumProcessoDisciplinar.ColumnName = "NumProcessoDisciplinar"
            colvarNumProcessoDisciplinar.DataType = DbType.AnsiString
            colvarNumProcessoDisciplinar.MaxLength = 255
            colvarNumProcessoDisciplinar.AutoIncrement = False
            colvarNumProcessoDisciplinar.IsNullable = True
            colvarNumProcessoDisciplinar.IsPrimaryKey = False
            colvarNumProcessoDisciplinar.IsForeignKey = False
            colvarNumProcessoDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarNumProcessoDisciplinar)

            ' Ordinal 2: a nullable Int32. This nullability is why the AnoLetivo property has a
            ' HasValue companion.
            Dim colvarAnoLetivo As New TableSchema.TableColumn(schema)
            colvarAnoLetivo.ColumnName = "AnoLetivo"
            colvarAnoLetivo.DataType = DbType.Int32
            colvarAnoLetivo.MaxLength = 0
            colvarAnoLetivo.AutoIncrement = False
            colvarAnoLetivo.IsNullable = True
            colvarAnoLetivo.IsPrimaryKey = False
            colvarAnoLetivo.IsForeignKey = False
            colvarAnoLetivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLetivo)

            ' Ordinal 3. Although the name starts with FK_, IsForeignKey is False, so this
            ' metadata declares no relationship to another table. The same holds for every FK_
            ' column below.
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

            Dim colvarFkMatricula As New TableSchema.TableColumn(schema)
            colvarFkMatricula.ColumnName = "FK_Matricula"
            colvarFkMatricula.DataType = DbType.Int32
            colvarFkMatricula.MaxLength = 0
            colvarFkMatricula.AutoIncrement = False
            colvarFkMatricula.IsNullable = True
            colvarFkMatricula.IsPrimaryKey = False
            colvarFkMatricula.IsForeignKey = False
            colvarFkMatricula.IsReadOnly = False
            schema.Columns.Add(colvarFkMatricula)

            ' Ordinal 5: a nullable Int32, following the same pattern as FK_Aluno and
            ' FK_Matricula.
            Dim colvarFkTurma As New TableSchema.TableColumn(schema)
            colvarFkTurma.ColumnName = "FK_Turma"
            colvarFkTurma.DataType = DbType.Int32
            colvarFkTurma.MaxLength = 0
            colvarFkTurma.AutoIncrement = False
            colvarFkTurma.IsNullable = True
            colvarFkTurma.IsPrimaryKey = False
            colvarFkTurma.IsForeignKey = False
            colvarFkTurma.IsReadOnly = False
            schema.Columns.Add(colvarFkTurma)

            ' Ordinal 6: a nullable DateTime. Its property substitutes 1900-01-01 when the stored
            ' value is null.
            Dim colvarDataOcorrencia As New TableSchema.TableColumn(schema)
            colvarDataOcorrencia.ColumnName = "DataOcorrencia"
            colvarDataOcorrencia.DataType = DbType.DateTime
            colvarDataOcorrencia.MaxLength = 0
            colvarDataOcorrencia.AutoIncrement = False
            colvarDataOcorrencia.IsNullable = True
            colvarDataOcorrencia.IsPrimaryKey = False
            colvarDataOcorrencia.IsForeignKey = False
            colvarDataOcorrencia.IsReadOnly = False
            schema.Columns.Add(colvarDataOcorrencia)

            Dim colvarFkMotivoDisciplinar As New TableSchema.TableColumn(schema)
            colvarFkMotivoDisciplinar.ColumnName = "FK_MotivoDisciplinar"
            colvarFkMotivoDisciplinar.DataType = DbType.Int32
            colvarFkMotivoDisciplinar.MaxLength = 0
            colvarFkMotivoDisciplinar.AutoIncrement = False
            colvarFkMotivoDisciplinar.IsNullable = True
            colvarFkMotivoDisciplinar.IsPrimaryKey = False
            colvarFkMotivoDisciplinar.IsForeignKey = False
            colvarFkMotivoDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarFkMotivoDisciplinar)

            ' Ordinal 8. MaxLength equals Int32.MaxValue (2147483647), so the metadata places no
            ' practical length limit on this text, unlike the 8000 cap on ObservacoesMedidas.
            Dim colvarObservacoes As New TableSchema.TableColumn(schema)
            colvarObservacoes.ColumnName = "Observacoes"
            colvarObservacoes.DataType = DbType.AnsiString
            colvarObservacoes.MaxLength = 2147483647
            colvarObservacoes.AutoIncrement = False
            colvarObservacoes.IsNullable = True
            colvarObservacoes.IsPrimaryKey = False
            colvarObservacoes.IsForeignKey = False
            colvarObservacoes.IsReadOnly = False
            schema.Columns.Add(colvarObservacoes)

            ' Ordinal 9: a nullable Int32.
            Dim colvarFkPenaDisciplinar As New TableSchema.TableColumn(schema)
            colvarFkPenaDisciplinar.ColumnName = "FK_PenaDisciplinar"
            colvarFkPenaDisciplinar.DataType = DbType.Int32
            colvarFkPenaDisciplinar.MaxLength = 0
            colvarFkPenaDisciplinar.AutoIncrement = False
            colvarFkPenaDisciplinar.IsNullable = True
            colvarFkPenaDisciplinar.IsPrimaryKey = False
            colvarFkPenaDisciplinar.IsForeignKey = False
            colvarFkPenaDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarFkPenaDisciplinar)

            Dim colvarDataPena As New TableSchema.TableColumn(schema)
            colvarDataPena.ColumnName = "DataPena"
            colvarDataPena.DataType = DbType.DateTime
            colvarDataPena.MaxLength = 0
            colvarDataPena.AutoIncrement = False
            colvarDataPena.IsNullable = True
            colvarDataPena.IsPrimaryKey = False
            colvarDataPena.IsForeignKey = False
            colvarDataPena.IsReadOnly = False
            schema.Columns.Add(colvarDataPena)

            ' Ordinal 11: an ANSI string capped at 8000 characters.
            Dim colvarObservacoesMedidas As New TableSchema.TableColumn(schema)
            colvarObservacoesMedidas.ColumnName = "ObservacoesMedidas"
            colvarObservacoesMedidas.DataType = DbType.AnsiString
            colvarObservacoesMedidas.MaxLength = 8000
            colvarObservacoesMedidas.AutoIncrement = False
            colvarObservacoesMedidas.IsNullable = True
            colvarObservacoesMedidas.IsPrimaryKey = False
            colvarObservacoesMedidas.IsForeignKey = False
            colvarObservacoesMedidas.IsReadOnly = False
            schema.Columns.Add(colvarObservacoesMedidas)

            ' Ordinal 12: a nullable Int32.
            Dim colvarFkRelator As New TableSchema.TableColumn(schema)
            colvarFkRelator.ColumnName = "FK_Relator"
            colvarFkRelator.DataType = DbType.Int32
            colvarFkRelator.MaxLength = 0
            colvarFkRelator.AutoIncrement = False
            colvarFkRelator.IsNullable = True
            colvarFkRelator.IsPrimaryKey = False
            colvarFkRelator.IsForeignKey = False
            colvarFkRelator.IsReadOnly = False
            schema.Columns.Add(colvarFkRelator)

            ' Ordinal 13: a nullable Int32, despite lacking the FK_ prefix.
            Dim colvarAplicacaoOrigem As New TableSchema.TableColumn(schema)
            colvarAplicacaoOrigem.ColumnName = "AplicacaoOrigem"
            colvarAplicacaoOrigem.DataType = DbType.Int32
            colvarAplicacaoOrigem.MaxLength = 0
            colvarAplicacaoOrigem.AutoIncrement = False
            colvarAplicacaoOrigem.IsNullable = True
            colvarAplicacaoOrigem.IsPrimaryKey = False
            colvarAplicacaoOrigem.IsForeignKey = False
            colvarAplicacaoOrigem.IsReadOnly = False
            schema.Columns.Add(colvarAplicacaoOrigem)

            Dim colvarFkTabelaOrigem As New TableSchema.TableColumn(schema)
            colvarFkTabelaOrigem.ColumnName = "FK_TabelaOrigem"
            colvarFkTabelaOrigem.DataType = DbType.Int32
            colvarFkTabelaOrigem.MaxLength = 0
            colvarFkTabelaOrigem.AutoIncrement = False
            colvarFkTabelaOrigem.IsNullable = True
            colvarFkTabelaOrigem.IsPrimaryKey = False
            colvarFkTabelaOrigem.IsForeignKey = False
            colvarFkTabelaOrigem.IsReadOnly = False
            schema.Columns.Add(colvarFkTabelaOrigem)

            ' Ordinals 15 to 20 hold audit data: three nullable DateTime columns, each paired with
            ' an ANSI string of up to 250 characters.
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
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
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
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schema.Columns.Add(colvarDeletedBy)

            ' Assigning BaseSchema is what makes the Schema property stop rebuilding. After this
            ' line, Schema returns this same table object.
            BaseSchema = schema
            ' Registers the finished schema with the named provider under the table name. It uses
            ' the same provider string as the constructor call above.
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("M_RegistoDisciplinar", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a new Query over this table. Going through Schema builds the metadata first if
    ''' nothing has touched the class yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region " Props "

    ''' <summary>
    ''' The primary key is read as a non-nullable Integer with no HasValue companion. It is
    ''' serialized as an XML attribute like the other mapped columns.
    ''' </summary>
    <XmlAttribute("Pk_RegistoDisciplinar")> _
    Public Property Pk_RegistoDisciplinar() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_RegistoDisciplinar)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_RegistoDisciplinar, value)
        End Set
    End Property


    ''' <summary>
    ''' String columns need no HasValue flag because a null column is returned directly as Nothing.
    ''' </summary>
    <XmlAttribute("NumProcessoDisciplinar")> _
    Public Property NumProcessoDisciplinar() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumProcessoDisciplinar)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NumProcessoDisciplinar, value)
        End Set
    End Property

    ''' <summary>
    ''' The getter collapses null to 0. For example, a row with AnoLetivo NULL and a row with
    ''' AnoLetivo 0 both return 0, and only AnoLetivoHasValue tells them apart. The setter always
    ''' stores a non-null value.
    ''' </summary>
    <XmlAttribute("AnoLetivo")> _
    Public Property AnoLetivo() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.AnoLetivo), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLetivo, value)
        End Set
    End Property

    ''' <summary>
    ''' Marked XmlIgnore, so XML output carries only the value attribute and never this flag. The
    ''' getter is True exactly when the stored column is not null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AnoLetivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.AnoLetivo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The current stored value is read first, so setting True can tell an existing value
            ' (left untouched) from a null (replaced with 0).
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLetivo)
            ' False always clears the column to null, whatever value it held.
            If Not value Then
                SetColumnValue(Columns.AnoLetivo, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.AnoLetivo, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as AnoLetivo: null reads as 0, and the setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Aluno), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_Aluno: False writes null, and True on null writes 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Aluno) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
            If Not value Then
                SetColumnValue(Columns.Fk_Aluno, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_Aluno, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. Use Fk_MatriculaHasValue to tell a missing enrolment reference from a
    ''' stored 0.
    ''' </summary>
    <XmlAttribute("Fk_Matricula")> _
    Public Property Fk_Matricula() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Matricula), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Matricula, value)
        End Set
    End Property

    ''' <summary>
    ''' Same three-way setter as the other flags: False clears, True on null seeds 0, and True on a
    ''' value is a no-op.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MatriculaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
            If Not value Then
                SetColumnValue(Columns.Fk_Matricula, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_Matricula, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0, and the setter always stores a non-null value.
    ''' </summary>
    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Turma), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_Turma, following the same null-versus-seeded-0 rule.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Turma) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
            If Not value Then
                SetColumnValue(Columns.Fk_Turma, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_Turma, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date columns use 1900-01-01 as the null substitute. For example, a NULL DataOcorrencia reads
    ''' back as 1 January 1900, which is indistinguishable from a stored 1900-01-01 without
    ''' DataOcorrenciaHasValue.
    ''' </summary>
    <XmlAttribute("DataOcorrencia")> _
    Public Property DataOcorrencia() As DateTime
        Get
            Return If(GetColumnValue(Of DateTime?)(Columns.DataOcorrencia), New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataOcorrencia, value)
        End Set
    End Property

    ''' <summary>
    ''' The flag is True when the stored date is not null. Setting it False writes a null date.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataOcorrenciaHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.DataOcorrencia) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataOcorrencia)
            If Not value Then
                SetColumnValue(Columns.DataOcorrencia, CType(Nothing, DateTime?))
            ElseIf value And (val Is Nothing) Then
                ' Setting True on a null date stores 1900-01-01 itself. Afterwards the getter
                ' returns the same sentinel, but HasValue reports True.
                SetColumnValue(Columns.DataOcorrencia, CType(New DateTime(1900, 1, 1), DateTime?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. The setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("Fk_MotivoDisciplinar")> _
    Public Property Fk_MotivoDisciplinar() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_MotivoDisciplinar), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MotivoDisciplinar, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_MotivoDisciplinar: False clears, and True on null seeds 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MotivoDisciplinarHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_MotivoDisciplinar) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MotivoDisciplinar)
            If Not value Then
                SetColumnValue(Columns.Fk_MotivoDisciplinar, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_MotivoDisciplinar, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text with no length cap in the metadata. Null is returned as Nothing, so no HasValue
    ''' companion is needed.
    ''' </summary>
    <XmlAttribute("Observacoes")> _
    Public Property Observacoes() As String
        Get
            Return GetColumnValue(Of String)(Columns.Observacoes)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Observacoes, value)
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. The setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("Fk_PenaDisciplinar")> _
    Public Property Fk_PenaDisciplinar() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_PenaDisciplinar), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_PenaDisciplinar, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_PenaDisciplinar, following the same three-way setter rule.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_PenaDisciplinarHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_PenaDisciplinar) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_PenaDisciplinar)
            If Not value Then
                SetColumnValue(Columns.Fk_PenaDisciplinar, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_PenaDisciplinar, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 1900-01-01, like DataOcorrencia.
    ''' </summary>
    <XmlAttribute("DataPena")> _
    Public Property DataPena() As DateTime
        Get
            Return If(GetColumnValue(Of DateTime?)(Columns.DataPena), New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataPena, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a null DataPena seeds 1900-01-01. Setting False clears it to null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataPenaHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.DataPena) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataPena)
            If Not value Then
                SetColumnValue(Columns.DataPena, CType(Nothing, DateTime?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.DataPena, CType(New DateTime(1900, 1, 1), DateTime?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 8000 characters by the schema metadata. Null is returned as Nothing.
    ''' </summary>
    <XmlAttribute("ObservacoesMedidas")> _
    Public Property ObservacoesMedidas() As String
        Get
            Return GetColumnValue(Of String)(Columns.ObservacoesMedidas)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ObservacoesMedidas, value)
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. The setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("Fk_Relator")> _
    Public Property Fk_Relator() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Relator), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Relator, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_Relator: False clears, and True on null seeds 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_RelatorHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Relator) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Relator)
            If Not value Then
                SetColumnValue(Columns.Fk_Relator, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_Relator, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. The setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("AplicacaoOrigem")> _
    Public Property AplicacaoOrigem() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AplicacaoOrigem, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for AplicacaoOrigem, following the same seeding rule.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AplicacaoOrigemHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem)
            If Not value Then
                SetColumnValue(Columns.AplicacaoOrigem, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.AplicacaoOrigem, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0. The setter writes a non-null Integer.
    ''' </summary>
    <XmlAttribute("Fk_TabelaOrigem")> _
    Public Property Fk_TabelaOrigem() As Integer
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem), 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TabelaOrigem, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for FK_TabelaOrigem: False clears, and True on null seeds 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TabelaOrigemHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem)
            If Not value Then
                SetColumnValue(Columns.Fk_TabelaOrigem, CType(Nothing, Integer?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.Fk_TabelaOrigem, CType(0, Integer?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit timestamp: null reads as 1900-01-01. The setter always writes a non-null date.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn), New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a null CreatedOn seeds 1900-01-01. Setting False clears it.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, CType(Nothing, DateTime?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit name, limited to 250 characters by the metadata. Null is returned as Nothing.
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
    ''' Null reads as 1900-01-01. The setter writes a non-null date.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn), New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Companion flag for ModifiedOn, following the same 1900-01-01 seeding rule.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, CType(Nothing, DateTime?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 250 characters by the metadata. Null is returned as Nothing.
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

    ''' <summary>
    ''' Null reads as 1900-01-01. Check DeletedOnHasValue before treating this date as a real
    ''' deletion time.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
        Get
            Return If(GetColumnValue(Of DateTime?)(Columns.DeletedOn), New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' The flag is True only when DeletedOn is not null. Setting True on null seeds 1900-01-01.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.DeletedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, CType(Nothing, DateTime?))
            ElseIf value And (val Is Nothing) Then
                SetColumnValue(Columns.DeletedOn, CType(New DateTime(1900, 1, 1), DateTime?))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 250 characters by the metadata. Null is returned as Nothing.
    ''' </summary>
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

#Region " Shared Query Methods "


    ''' <summary>
    ''' Builds a new record through the parameterless constructor, so defaults are applied and the
    ''' record is marked new. It then overwrites every non-key column with the arguments and saves.
    ''' The primary key is left to the database. Because the typed setters take plain Integer and
    ''' DateTime values, this method can never write null into a nullable column. For example,
    ''' passing 0 for varFk_Turma stores 0, not NULL.
    ''' </summary>
    Public Shared Sub Insert(ByVal varNumProcessoDisciplinar As String, ByVal varAnoLetivo As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varDataOcorrencia As DateTime, ByVal varFk_MotivoDisciplinar As Integer, ByVal varObservacoes As String, ByVal varFk_PenaDisciplinar As Integer, ByVal varDataPena As DateTime, ByVal varObservacoesMedidas As String, ByVal varFk_Relator As Integer, ByVal varAplicacaoOrigem As Integer, ByVal varFk_TabelaOrigem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        ' A fresh instance per call, so no state is shared between calls.
        Dim item As New RegistoDisciplinar()

        item.NumProcessoDisciplinar = varNumProcessoDisciplinar

        item.AnoLetivo = varAnoLetivo

        item.Fk_Aluno = varFk_Aluno

        item.Fk_Matricula = varFk_Matricula

        item.Fk_Turma = varFk_Turma

        item.DataOcorrencia = varDataOcorrencia

        item.Fk_MotivoDisciplinar = varFk_MotivoDisciplinar

        item.Observacoes = varObservacoes

        item.Fk_PenaDisciplinar = varFk_PenaDisciplinar

        item.DataPena = varDataPena

        item.ObservacoesMedidas = varObservacoesMedidas

        item.Fk_Relator = varFk_Relator

        item.AplicacaoOrigem = varAplicacaoOrigem

        item.Fk_TabelaOrigem = varFk_TabelaOrigem

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' The name passed to Save comes from the web request's user when a request context exists.
        ' Otherwise it comes from the current thread's principal, for example in a service or
        ' batch run.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes every column of the row identified by varPk_RegistoDisciplinar without reading the
    ''' existing row first. Each column, audit fields included, takes the argument's value, so
    ''' callers must pass the values they want kept. As with Insert, nullable columns receive plain
    ''' values and cannot be set to NULL here.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_RegistoDisciplinar As Integer, ByVal varNumProcessoDisciplinar As String, ByVal varAnoLetivo As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varDataOcorrencia As DateTime, ByVal varFk_MotivoDisciplinar As Integer, ByVal varObservacoes As String, ByVal varFk_PenaDisciplinar As Integer, ByVal varDataPena As DateTime, ByVal varObservacoesMedidas As String, ByVal varFk_Relator As Integer, ByVal varAplicacaoOrigem As Integer, ByVal varFk_TabelaOrigem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim item As New RegistoDisciplinar()

        ' The key must be set so that Save knows which row to update.
        item.Pk_RegistoDisciplinar = varPk_RegistoDisciplinar

        item.NumProcessoDisciplinar = varNumProcessoDisciplinar

        item.AnoLetivo = varAnoLetivo

        item.Fk_Aluno = varFk_Aluno

        item.Fk_Matricula = varFk_Matricula

        item.Fk_Turma = varFk_Turma

        item.DataOcorrencia = varDataOcorrencia

        item.Fk_MotivoDisciplinar = varFk_MotivoDisciplinar

        item.Observacoes = varObservacoes

        item.Fk_PenaDisciplinar = varFk_PenaDisciplinar

        item.DataPena = varDataPena

        item.ObservacoesMedidas = varObservacoesMedidas

        item.Fk_Relator = varFk_Relator

        item.AplicacaoOrigem = varAplicacaoOrigem

        item.Fk_TabelaOrigem = varFk_TabelaOrigem

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' The constructor marked the instance as new. Clearing IsNew after all assignments makes
        ' Save treat this as an existing row and update it instead of inserting a duplicate.
        item.IsNew = False
        ' Uses the same identity selection as Insert: the web request user when available,
        ' otherwise the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Each static accessor returns a column by ordinal from Schema.Columns, building the schema
    ''' first if needed. Ordinal 0 is the primary key because it was added first in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_RegistoDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 1 matches the second Add in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property NumProcessoDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 2. Inserting a new column earlier in GetTableSchema would shift this and every later
    ''' index.
    ''' </summary>
    Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 3 is the first of the FK_-named integer columns.
    ''' </summary>
    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 6 is the occurrence date, added seventh.
    ''' </summary>
    Public Shared ReadOnly Property DataOcorrenciaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MotivoDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 8 is the uncapped text column.
    ''' </summary>
    Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_PenaDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 10 is the penalty date.
    ''' </summary>
    Public Shared ReadOnly Property DataPenaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property ObservacoesMedidasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 12 matches the thirteenth Add.
    ''' </summary>
    Public Shared ReadOnly Property Fk_RelatorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property AplicacaoOrigemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 14 is the last non-audit column.
    ''' </summary>
    Public Shared ReadOnly Property Fk_TabelaOrigemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    ''' <summary>
    ''' Ordinals 15 to 20 are the audit columns, in the order they were added.
    ''' </summary>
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

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 20 is the last of the 21 columns added in GetTableSchema. Any index beyond it would
    ''' fall outside the collection.
    ''' </summary>
    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property

#End Region

End Class
End Namespace
