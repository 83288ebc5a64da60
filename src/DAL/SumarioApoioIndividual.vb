Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the A_SumarioApoioIndividual table.
    ''' </summary>
    <Serializable()> _
    Public Class SumarioApoioIndividual
        Inherits ActiveRecord(Of SumarioApoioIndividual)

#Region " .ctors and Default Settings "
        ''' <summary>
        ''' Builds a new, unsaved record. The schema must exist before SetDefaults runs, because the
        ''' defaults are applied per column of that schema. MarkNew makes the next Save insert a row
        ''' rather than update one.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one skips SetDefaults altogether. It runs the
        ''' base class's ForceDefaults only when useDatabaseDefaults is True. With False the record
        ''' starts with no defaults applied, but it is still marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Wraps the base class's SetDefaults so that the three constructors which use it share one
        ''' call site.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key through the base class. Defaults are applied before
        ''' the load, so they only remain for columns the load does not fill.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the row whose column, given by its database name such as Columns.Grupo, equals
        ''' columnValue, using the base class's LoadByParam.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared entry point that every constructor and the Schema property call. The real work is
        ''' guarded inside GetTableSchema, so calling this repeatedly is cheap.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region " Schema and Query Accessor  "
        ''' <summary>
        ''' Lazily exposes the table definition. Shared code such as CreateQuery or the typed column
        ''' properties may run before any instance exists, so the getter builds the schema itself
        ''' when BaseSchema is still Nothing.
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
        ''' Declares the table's columns in a fixed order and stores the result in BaseSchema. The
        ''' typed column properties further down read columns by position (0 for the key up to 15
        ''' for NumeracaoCanceladaPelaGestao), so adding, removing or reordering a column here
        ''' shifts those indexes.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' Guard so the schema is built and registered only once. Later calls fall straight
            ' through.
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("A_SumarioApoioIndividual", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The collection must exist before any column is added to it below.
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                ' The schema owner is set explicitly, so generated SQL can qualify the table as
                ' dbo.A_SumarioApoioIndividual.
                schemaTable.SchemaName = "dbo"
                'columns

                Dim colvarPkSumarioApoioIndividual As New TableSchema.TableColumn(schemaTable)
                ' ColumnName is the exact database name, which uses the upper-case PK_ prefix. The
                ' property and Columns field spell it Pk_, and Columns.Pk_SumarioApoioIndividual
                ' holds this database spelling.
                colvarPkSumarioApoioIndividual.ColumnName = "PK_SumarioApoioIndividual"
                colvarPkSumarioApoioIndividual.DataType = DbType.Int32
                colvarPkSumarioApoioIndividual.MaxLength = 0
                ' Because the key is auto-incremented, the database assigns it on insert. Insert
                ' never sets it, and the parameterless constructor leaves it for the database to
                ' fill.
                colvarPkSumarioApoioIndividual.AutoIncrement = True
                colvarPkSumarioApoioIndividual.IsNullable = False
                ' This is the only column declared non-nullable, which is why its property reads a
                ' plain Integer and has no HasValue companion.
                colvarPkSumarioApoioIndividual.IsPrimaryKey = True
                colvarPkSumarioApoioIndividual.IsForeignKey = False
                colvarPkSumarioApoioIndividual.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkSumarioApoioIndividual)

                Dim colvarDataSumario As New TableSchema.TableColumn(schemaTable)
                colvarDataSumario.ColumnName = "DataSumario"
                ' DataSumario is nullable, so its property falls back to 1900-01-01 when the
                ' stored value is null.
                colvarDataSumario.DataType = DbType.DateTime
                colvarDataSumario.MaxLength = 0
                colvarDataSumario.AutoIncrement = False
                colvarDataSumario.IsNullable = True
                colvarDataSumario.IsPrimaryKey = False
                colvarDataSumario.IsForeignKey = False
                colvarDataSumario.IsReadOnly = False
                schemaTable.Columns.Add(colvarDataSumario)

                Dim colvarFkTempoLectivo As New TableSchema.TableColumn(schemaTable)
                colvarFkTempoLectivo.ColumnName = "FK_TempoLectivo"
                colvarFkTempoLectivo.DataType = DbType.Int32
                colvarFkTempoLectivo.MaxLength = 0
                colvarFkTempoLectivo.AutoIncrement = False
                colvarFkTempoLectivo.IsNullable = True
                colvarFkTempoLectivo.IsPrimaryKey = False
                ' Columns whose names start with FK_ are still declared with IsForeignKey False,
                ' so this schema records no relation to another table.
                colvarFkTempoLectivo.IsForeignKey = False
                colvarFkTempoLectivo.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkTempoLectivo)

                Dim colvarNumeroSumario As New TableSchema.TableColumn(schemaTable)
                colvarNumeroSumario.ColumnName = "NumeroSumario"
                colvarNumeroSumario.DataType = DbType.Int32
                colvarNumeroSumario.MaxLength = 0
                colvarNumeroSumario.AutoIncrement = False
                colvarNumeroSumario.IsNullable = True
                colvarNumeroSumario.IsPrimaryKey = False
                colvarNumeroSumario.IsForeignKey = False
                colvarNumeroSumario.IsReadOnly = False
                schemaTable.Columns.Add(colvarNumeroSumario)

                Dim colvarDescricaoSumario As New TableSchema.TableColumn(schemaTable)
                colvarDescricaoSumario.ColumnName = "DescricaoSumario"
                colvarDescricaoSumario.DataType = DbType.AnsiString
                ' A MaxLength of 2147483647 equals Integer.MaxValue, which leaves this text column
                ' effectively unbounded, unlike the 150 and 255 limits on the other strings.
                colvarDescricaoSumario.MaxLength = 2147483647
                colvarDescricaoSumario.AutoIncrement = False
                colvarDescricaoSumario.IsNullable = True
                colvarDescricaoSumario.IsPrimaryKey = False
                colvarDescricaoSumario.IsForeignKey = False
                colvarDescricaoSumario.IsReadOnly = False
                schemaTable.Columns.Add(colvarDescricaoSumario)

                Dim colvarDataGravacao As New TableSchema.TableColumn(schemaTable)
                colvarDataGravacao.ColumnName = "DataGravacao"
                colvarDataGravacao.DataType = DbType.DateTime
                colvarDataGravacao.MaxLength = 0
                colvarDataGravacao.AutoIncrement = False
                colvarDataGravacao.IsNullable = True
                colvarDataGravacao.IsPrimaryKey = False
                colvarDataGravacao.IsForeignKey = False
                colvarDataGravacao.IsReadOnly = False
                schemaTable.Columns.Add(colvarDataGravacao)

                Dim colvarGrupo As New TableSchema.TableColumn(schemaTable)
                colvarGrupo.ColumnName = "Grupo"
                colvarGrupo.DataType = DbType.AnsiString
                ' Grupo holds at most 150 characters.
                colvarGrupo.MaxLength = 150
                colvarGrupo.AutoIncrement = False
                colvarGrupo.IsNullable = True
                colvarGrupo.IsPrimaryKey = False
                colvarGrupo.IsForeignKey = False
                colvarGrupo.IsReadOnly = False
                schemaTable.Columns.Add(colvarGrupo)

                Dim colvarFkProfessor As New TableSchema.TableColumn(schemaTable)
                colvarFkProfessor.ColumnName = "FK_Professor"
                colvarFkProfessor.DataType = DbType.Int32
                colvarFkProfessor.MaxLength = 0
                colvarFkProfessor.AutoIncrement = False
                colvarFkProfessor.IsNullable = True
                colvarFkProfessor.IsPrimaryKey = False
                colvarFkProfessor.IsForeignKey = False
                colvarFkProfessor.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkProfessor)

                Dim colvarFkDisciplina As New TableSchema.TableColumn(schemaTable)
                colvarFkDisciplina.ColumnName = "FK_Disciplina"
                colvarFkDisciplina.DataType = DbType.Int32
                colvarFkDisciplina.MaxLength = 0
                colvarFkDisciplina.AutoIncrement = False
                colvarFkDisciplina.IsNullable = True
                colvarFkDisciplina.IsPrimaryKey = False
                colvarFkDisciplina.IsForeignKey = False
                colvarFkDisciplina.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkDisciplina)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                ' CreatedBy and ModifiedBy both allow 255 characters.
                colvarCreatedBy.MaxLength = 255
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 255
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)

                Dim colvarFkProfessorDeleted As New TableSchema.TableColumn(schemaTable)
                colvarFkProfessorDeleted.ColumnName = "FK_Professor_Deleted"
                colvarFkProfessorDeleted.DataType = DbType.Int32
                colvarFkProfessorDeleted.MaxLength = 0
                colvarFkProfessorDeleted.AutoIncrement = False
                colvarFkProfessorDeleted.IsNullable = True
                colvarFkProfessorDeleted.IsPrimaryKey = False
                colvarFkProfessorDeleted.IsForeignKey = False
                colvarFkProfessorDeleted.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkProfessorDeleted)

                Dim colvarSemNumeracao As New TableSchema.TableColumn(schemaTable)
                colvarSemNumeracao.ColumnName = "SemNumeracao"
                ' The last two columns are nullable booleans. Their properties read a null as
                ' False, so the HasValue companions are the only way to tell null from False.
                colvarSemNumeracao.DataType = DbType.Boolean
                colvarSemNumeracao.MaxLength = 0
                colvarSemNumeracao.AutoIncrement = False
                colvarSemNumeracao.IsNullable = True
                colvarSemNumeracao.IsPrimaryKey = False
                colvarSemNumeracao.IsForeignKey = False
                colvarSemNumeracao.IsReadOnly = False
                schemaTable.Columns.Add(colvarSemNumeracao)

                Dim colvarNumeracaoCanceladaPelaGestao As New TableSchema.TableColumn(schemaTable)
                colvarNumeracaoCanceladaPelaGestao.ColumnName = "NumeracaoCanceladaPelaGestao"
                colvarNumeracaoCanceladaPelaGestao.DataType = DbType.Boolean
                colvarNumeracaoCanceladaPelaGestao.MaxLength = 0
                colvarNumeracaoCanceladaPelaGestao.AutoIncrement = False
                colvarNumeracaoCanceladaPelaGestao.IsNullable = True
                colvarNumeracaoCanceladaPelaGestao.IsPrimaryKey = False
                colvarNumeracaoCanceladaPelaGestao.IsForeignKey = False
                colvarNumeracaoCanceladaPelaGestao.IsReadOnly = False
                schemaTable.Columns.Add(colvarNumeracaoCanceladaPelaGestao)

                ' BaseSchema is assigned before registration, so the Schema property returns this
                ' same table object from then on.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("A_SumarioApoioIndividual", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Returns a SubSonic Query over this table. Going through Schema means the table
        ''' definition is built first if nothing has built it yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"

        ''' <summary>
        ''' The key is serialized as an XML attribute named after the property, not after the
        ''' database column.
        ''' </summary>
        <XmlAttribute("Pk_SumarioApoioIndividual")> _
        Public Property Pk_SumarioApoioIndividual() As Integer
            Get
                ' Reads the key as a non-nullable Integer. On a new record that has not been
                ' saved, this returns whatever default the column store holds, since the database
                ' has not assigned a key yet.
                Return MyBase.GetColumnValue(Of Integer)(Columns.Pk_SumarioApoioIndividual)
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.Pk_SumarioApoioIndividual, value)
            End Set
        End Property

        ''' <summary>
        ''' Every nullable date property follows this pattern. A null reads back as 1900-01-01, and
        ''' assigning any DateTime stores it as a real value.
        ''' </summary>
        <XmlAttribute("DataSumario")> _
        Public Property DataSumario() As DateTime
            Get
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.DataSumario)
                ' Example: a row whose DataSumario is null gives DataSumario = 1900-01-01 and
                ' DataSumarioHasValue = False. A row actually dated 1900-01-01 gives the same date
                ' but HasValue True.
                If Not tempVal.HasValue Then Return New DateTime(1900, 1, 1) Else Return tempVal.Value
            End Get
            Set(ByVal value As DateTime)
                MyBase.SetColumnValue(Columns.DataSumario, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of XML, so serialized output carries only the getter's
        ''' value. A null date is written as 1900-01-01.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DataSumarioHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of DateTime?)(Columns.DataSumario).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.DataSumario)
                ' Setting False stores null. Setting True stores 1900-01-01, but only when the
                ' column is currently null. Setting True on a column that already holds a value
                ' leaves that value unchanged.
                If Not value Then MyBase.SetColumnValue(Columns.DataSumario, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.DataSumario, New DateTime(1900, 1, 1))
            End Set
        End Property

        ''' <summary>
        ''' Nullable integer columns read a null as 0. To store a real null, set
        ''' Fk_TempoLectivoHasValue to False, because assigning 0 here stores the number 0.
        ''' </summary>
        <XmlAttribute("Fk_TempoLectivo")> _
        Public Property Fk_TempoLectivo() As Integer
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo)
                ' The 0 fallback means callers cannot tell a null from a stored 0 without the
                ' HasValue companion.
                If Not tempVal.HasValue Then Return 0 Else Return tempVal.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.Fk_TempoLectivo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_TempoLectivoHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivo)
                If Not value Then MyBase.SetColumnValue(Columns.Fk_TempoLectivo, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.Fk_TempoLectivo, 0)
            End Set
        End Property

        ''' <summary>
        ''' NumeroSumario, Fk_Professor, Fk_Disciplina and Fk_Professor_Deleted all use the same
        ''' 0-for-null convention and companion flag.
        ''' </summary>
        <XmlAttribute("NumeroSumario")> _
        Public Property NumeroSumario() As Integer
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.NumeroSumario)
                If Not tempVal.HasValue Then Return 0 Else Return tempVal.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.NumeroSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property NumeroSumarioHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Integer?)(Columns.NumeroSumario).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.NumeroSumario)
                If Not value Then MyBase.SetColumnValue(Columns.NumeroSumario, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.NumeroSumario, 0)
            End Set
        End Property

        ''' <summary>
        ''' String columns have no HasValue companion. A null is passed through unchanged and can be
        ''' tested directly against Nothing.
        ''' </summary>
        <XmlAttribute("DescricaoSumario")> _
        Public Property DescricaoSumario() As String
            Get
                ' Reads DescricaoSumario from the base class's column store with no fallback
                ' value.
                Return MyBase.GetColumnValue(Of String)(Columns.DescricaoSumario)
            End Get
            Set(ByVal value As String)
                MyBase.SetColumnValue(Columns.DescricaoSumario, value)
            End Set
        End Property

        <XmlAttribute("DataGravacao")> _
        Public Property DataGravacao() As DateTime
            Get
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.DataGravacao)
                If Not tempVal.HasValue Then Return New DateTime(1900, 1, 1) Else Return tempVal.Value
            End Get
            Set(ByVal value As DateTime)
                MyBase.SetColumnValue(Columns.DataGravacao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DataGravacaoHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of DateTime?)(Columns.DataGravacao).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.DataGravacao)
                If Not value Then MyBase.SetColumnValue(Columns.DataGravacao, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.DataGravacao, New DateTime(1900, 1, 1))
            End Set
        End Property

        ''' <summary>
        ''' Grupo is passed through as stored, and nothing here checks its length against the
        ''' 150-character limit in the schema.
        ''' </summary>
        <XmlAttribute("Grupo")> _
        Public Property Grupo() As String
            Get
                Return MyBase.GetColumnValue(Of String)(Columns.Grupo)
            End Get
            Set(ByVal value As String)
                MyBase.SetColumnValue(Columns.Grupo, value)
            End Set
        End Property

        ''' <summary>
        ''' The setter always stores an integer, so a record saved after assigning this property
        ''' holds a number rather than null.
        ''' </summary>
        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If Not tempVal.HasValue Then Return 0 Else Return tempVal.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If Not value Then MyBase.SetColumnValue(Columns.Fk_Professor, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.Fk_Professor, 0)
            End Set
        End Property

        <XmlAttribute("Fk_Disciplina")> _
        Public Property Fk_Disciplina() As Integer
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
                If Not tempVal.HasValue Then Return 0 Else Return tempVal.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_DisciplinaHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Disciplina).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
                If Not value Then MyBase.SetColumnValue(Columns.Fk_Disciplina, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.Fk_Disciplina, 0)
            End Set
        End Property

        ''' <summary>
        ''' CreatedOn follows the same 1900-01-01 rule as the other dates. Nothing in this class
        ''' fills the audit columns itself, so they hold only what a caller or the base class sets.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not tempVal.HasValue Then Return New DateTime(1900, 1, 1) Else Return tempVal.Value
            End Get
            Set(ByVal value As DateTime)
                MyBase.SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then MyBase.SetColumnValue(Columns.CreatedOn, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End Set
        End Property

        ''' <summary>
        ''' CreatedBy is a plain string. The user name that Insert and Update pass to Save is a
        ''' separate argument and is not assigned here.
        ''' </summary>
        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                Return MyBase.GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                MyBase.SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not tempVal.HasValue Then Return New DateTime(1900, 1, 1) Else Return tempVal.Value
            End Get
            Set(ByVal value As DateTime)
                MyBase.SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then MyBase.SetColumnValue(Columns.ModifiedOn, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy() As String
            Get
                Return MyBase.GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                MyBase.SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' The column name in Columns keeps the database spelling FK_Professor_Deleted, while this
        ''' property uses Fk_.
        ''' </summary>
        <XmlAttribute("Fk_Professor_Deleted")> _
        Public Property Fk_Professor_Deleted() As Integer
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted)
                If Not tempVal.HasValue Then Return 0 Else Return tempVal.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.SetColumnValue(Columns.Fk_Professor_Deleted, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_Professor_DeletedHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Integer?)(Columns.Fk_Professor_Deleted)
                If Not value Then MyBase.SetColumnValue(Columns.Fk_Professor_Deleted, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.Fk_Professor_Deleted, 0)
            End Set
        End Property

        ''' <summary>
        ''' A null reads back as False, so SemNumeracaoHasValue is needed to tell an unset flag from
        ''' an explicit False.
        ''' </summary>
        <XmlAttribute("SemNumeracao")> _
        Public Property SemNumeracao() As Boolean
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Boolean?)(Columns.SemNumeracao)
                ' Example: a null column returns False here, while SemNumeracaoHasValue returns
                ' False as well.
                If Not tempVal.HasValue Then Return False Else Return tempVal.Value
            End Get
            Set(ByVal value As Boolean)
                MyBase.SetColumnValue(Columns.SemNumeracao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property SemNumeracaoHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Boolean?)(Columns.SemNumeracao).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Boolean?)(Columns.SemNumeracao)
                ' Setting True on a null column stores False. The flag then reports a value while
                ' the boolean itself stays False.
                If Not value Then MyBase.SetColumnValue(Columns.SemNumeracao, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.SemNumeracao, False)
            End Set
        End Property

        ''' <summary>
        ''' NumeracaoCanceladaPelaGestao uses the same null-as-False rule and companion flag as
        ''' SemNumeracao.
        ''' </summary>
        <XmlAttribute("NumeracaoCanceladaPelaGestao")> _
        Public Property NumeracaoCanceladaPelaGestao() As Boolean
            Get
                Dim tempVal = MyBase.GetColumnValue(Of Boolean?)(Columns.NumeracaoCanceladaPelaGestao)
                If Not tempVal.HasValue Then Return False Else Return tempVal.Value
            End Get
            Set(ByVal value As Boolean)
                MyBase.SetColumnValue(Columns.NumeracaoCanceladaPelaGestao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property NumeracaoCanceladaPelaGestaoHasValue() As Boolean
            Get
                Return (MyBase.GetColumnValue(Of Boolean?)(Columns.NumeracaoCanceladaPelaGestao).HasValue)
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = MyBase.GetColumnValue(Of Boolean?)(Columns.NumeracaoCanceladaPelaGestao)
                If Not value Then MyBase.SetColumnValue(Columns.NumeracaoCanceladaPelaGestao, Nothing) Else If value And Not tempVal.HasValue Then MyBase.SetColumnValue(Columns.NumeracaoCanceladaPelaGestao, False)
            End Set
        End Property

#End Region

#Region "Utility methods "

        ''' <summary>
        ''' Creates and saves one new row in a single call. Every parameter has a non-nullable type,
        ''' so each nullable numeric, date and boolean column receives a concrete value. Passing 0
        ''' or a date stores that value, and no null can be written through this method except for
        ''' the four string columns.
        ''' </summary>
        Public Shared Sub Insert(ByVal varDataSumario As DateTime, ByVal varFk_TempoLectivo As Integer, ByVal varNumeroSumario As Integer, ByVal varDescricaoSumario As String, ByVal varDataGravacao As DateTime, ByVal varGrupo As String, ByVal varFk_Professor As Integer, ByVal varFk_Disciplina As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Professor_Deleted As Integer, ByVal varSemNumeracao As Boolean, ByVal varNumeracaoCanceladaPelaGestao As Boolean)
            ' The parameterless constructor applies defaults and marks the record new, so the Save
            ' below inserts a row. The key is left for the database to assign.
            Dim item As New SumarioApoioIndividual()

            ' Assignments go through the typed setters, and each one stores its value under the
            ' matching name in Columns.
            item.DataSumario = varDataSumario

            item.Fk_TempoLectivo = varFk_TempoLectivo

            item.NumeroSumario = varNumeroSumario

            ' A Nothing string is stored as is, so the string columns can still be saved as null.
            item.DescricaoSumario = varDescricaoSumario

            item.DataGravacao = varDataGravacao

            item.Grupo = varGrupo

            item.Fk_Professor = varFk_Professor

            item.Fk_Disciplina = varFk_Disciplina

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_Professor_Deleted = varFk_Professor_Deleted

            item.SemNumeracao = varSemNumeracao

            ' The last column set before saving. Every non-key column has now been given a value
            ' from the parameters.
            item.NumeracaoCanceladaPelaGestao = varNumeracaoCanceladaPelaGestao

            ' Inside a web request, the save is attributed to the request's authenticated user
            ' name. Outside one, it falls back to the thread's current principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                ' The identity name comes straight from the thread principal and is handed to Save
                ' unchanged.
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites the row whose key is varPk_SumarioApoioIndividual without loading it first.
        ''' Every column is replaced by the parameters, including CreatedOn and CreatedBy, so
        ''' callers must pass the existing values for any column they want to keep.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_SumarioApoioIndividual As Integer, ByVal varDataSumario As DateTime, ByVal varFk_TempoLectivo As Integer, ByVal varNumeroSumario As Integer, ByVal varDescricaoSumario As String, ByVal varDataGravacao As DateTime, ByVal varGrupo As String, ByVal varFk_Professor As Integer, ByVal varFk_Disciplina As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Professor_Deleted As Integer, ByVal varSemNumeracao As Boolean, ByVal varNumeracaoCanceladaPelaGestao As Boolean)
            ' A fresh object, not one loaded from the database. Its column values come only from
            ' the parameters below.
            Dim item As New SumarioApoioIndividual()

            ' The key is set explicitly, so Save can target the existing row instead of waiting
            ' for a database-assigned key.
            item.Pk_SumarioApoioIndividual = varPk_SumarioApoioIndividual

            item.DataSumario = varDataSumario

            item.Fk_TempoLectivo = varFk_TempoLectivo

            item.NumeroSumario = varNumeroSumario

            item.DescricaoSumario = varDescricaoSumario

            item.DataGravacao = varDataGravacao

            item.Grupo = varGrupo

            item.Fk_Professor = varFk_Professor

            item.Fk_Disciplina = varFk_Disciplina

            ' Because the record is not loaded, the creation audit values passed in here replace
            ' whatever the row held before.
            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_Professor_Deleted = varFk_Professor_Deleted

            item.SemNumeracao = varSemNumeracao

            item.NumeracaoCanceladaPelaGestao = varNumeracaoCanceladaPelaGestao

            ' The constructor marked the object new, and this resets that flag so Save issues an
            ' update for the given key rather than an insert.
            item.IsNew = False
            ' The same user-name choice as in Insert: the web request's user when one exists,
            ' otherwise the thread principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Each typed column accessor returns the schema column at a fixed position that matches
        ''' the order of the Add calls in GetTableSchema. The key is at index 0.
        ''' </summary>
        Public Shared ReadOnly Property Pk_SumarioApoioIndividualColumn() As TableSchema.TableColumn
            Get
                ' Going through Schema builds the table definition on first use, so this accessor
                ' is usable before any instance exists.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TempoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroSumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoSumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property DataGravacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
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

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property SemNumeracaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property NumeracaoCanceladaPelaGestaoColumn() As TableSchema.TableColumn
            Get
                ' Index 15 is the last of the 16 columns added in GetTableSchema.
                Return Schema.Columns(15)
            End Get
        End Property

#End Region

#Region "Columns "

        ''' <summary>
        ''' Groups the database column names as shared strings, for use with the base class's
        ''' GetColumnValue and SetColumnValue, with LoadByParam, and in queries.
        ''' </summary>
        Public Structure Columns
            Public x As Integer

            ''' <summary>
            ''' Each string must equal a ColumnName given in GetTableSchema, including the
            ''' upper-case PK_ and FK_ prefixes that differ from the field names.
            ''' </summary>
            Public Shared Pk_SumarioApoioIndividual As String = "PK_SumarioApoioIndividual"
            Public Shared DataSumario As String = "DataSumario"
            ''' <summary>
            ''' The field is spelled Fk_TempoLectivo, but the value uses the database spelling
            ''' FK_TempoLectivo.
            ''' </summary>
            Public Shared Fk_TempoLectivo As String = "FK_TempoLectivo"
            Public Shared NumeroSumario As String = "NumeroSumario"
            Public Shared DescricaoSumario As String = "DescricaoSumario"
            Public Shared DataGravacao As String = "DataGravacao"
            Public Shared Grupo As String = "Grupo"
            Public Shared Fk_Professor As String = "FK_Professor"
            Public Shared Fk_Disciplina As String = "FK_Disciplina"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Fk_Professor_Deleted As String = "FK_Professor_Deleted"
            Public Shared SemNumeracao As String = "SemNumeracao"
            ''' <summary>
            ''' These are Public Shared fields rather than constants, so they are assignable at run
            ''' time. Changing one would make every property and query that uses it address a
            ''' different column name.
            ''' </summary>
            Public Shared NumeracaoCanceladaPelaGestao As String = "NumeracaoCanceladaPelaGestao"

        End Structure

#End Region

    End Class
End Namespace
