' Maps the M_EstatutoAlunoSumarioRecupera table onto a SubSonic ActiveRecord. A shared table
' schema is built once and registered with the SubSonicProvider. Typed properties then read and
' write column values through the base class, using the name strings in the Columns structure.
' Every constructor builds the schema before it applies defaults or loads a row, because the base
' class needs the schema to map values. Nullable integer and date columns appear as non-nullable
' values, each paired with a HasValue flag. Shared Insert and Update helpers fill a record from
' plain arguments and save it under the current user's name.
Imports System
Imports System.Data
Imports SubSonic
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace DAL

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the M_EstatutoAlunoSumarioRecupera table.
    ''' </summary>
    <Serializable()> _
    Public Class EstatutoAlunoSumarioRecupera
        Inherits ActiveRecord(Of EstatutoAlunoSumarioRecupera)


#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Builds a fresh row. The schema is built first, then the base class's per-column defaults
        ''' are applied, and only then is the object marked new, so a later Save inserts it instead
        ''' of updating an existing row.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the other constructors, this one never calls SetDefaults. With True it applies
        ''' ForceDefaults; with False no default step runs at all. In both cases the record ends up
        ''' marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Wraps the base SetDefaults so the parameterless, keyed and column-value constructors all
        ''' apply the same defaults before anything else touches the values.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Defaults are applied before LoadByKey, so values read from the matching row overwrite
        ''' them rather than the other way round.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by matching one named column to a value, for example Columns.Fk_Sumario with 12.
        ''' The name should be one of the Columns strings so that it resolves against the schema
        ''' built just before.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Can be called repeatedly: GetTableSchema only builds the schema while it is
        ''' uninitialized, so after the first construction each call costs just that check.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema on first access. Because of this, shared helpers such as CreateQuery
        ''' and the typed column properties work even if no instance has been constructed yet.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' A null BaseSchema means GetTableSchema has not run yet; SetSQLProps fills it
                ' before it is returned.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' Builds the table definition one column at a time and then publishes it. The order of the
        ''' Columns.Add calls fixes the positions read by the typed column properties further down,
        ''' so inserting a column here shifts every later index.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tblSchema As New TableSchema.Table("M_EstatutoAlunoSumarioRecupera", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tblSchema.Columns = New TableSchema.TableColumnCollection()
                tblSchema.SchemaName = "dbo"
                'columns

                Dim colvarPkEstatutoAlunoSumarioRecupera As New TableSchema.TableColumn(tblSchema)
                colvarPkEstatutoAlunoSumarioRecupera.ColumnName = "PK_EstatutoAlunoSumarioRecupera"
                colvarPkEstatutoAlunoSumarioRecupera.DataType = DbType.Int32
                colvarPkEstatutoAlunoSumarioRecupera.MaxLength = 0
                colvarPkEstatutoAlunoSumarioRecupera.AutoIncrement = True
                colvarPkEstatutoAlunoSumarioRecupera.IsNullable = False
                colvarPkEstatutoAlunoSumarioRecupera.IsPrimaryKey = True
                colvarPkEstatutoAlunoSumarioRecupera.IsForeignKey = False
                colvarPkEstatutoAlunoSumarioRecupera.IsReadOnly = False
                tblSchema.Columns.Add(colvarPkEstatutoAlunoSumarioRecupera)

                ' The five integer columns from here through FK_TempoTipoFalta share one shape:
                ' nullable, not primary keys, and with IsForeignKey set to False, so the schema
                ' records no foreign-key relation for any of them.
                Dim colvarFkMediaCorretiva As New TableSchema.TableColumn(tblSchema)
                colvarFkMediaCorretiva.ColumnName = "FK_MediaCorretiva"
                colvarFkMediaCorretiva.DataType = DbType.Int32
                colvarFkMediaCorretiva.MaxLength = 0
                colvarFkMediaCorretiva.AutoIncrement = False
                colvarFkMediaCorretiva.IsNullable = True
                colvarFkMediaCorretiva.IsPrimaryKey = False
                colvarFkMediaCorretiva.IsForeignKey = False
                colvarFkMediaCorretiva.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkMediaCorretiva)

                Dim colvarFkMedidaRecuperacao As New TableSchema.TableColumn(tblSchema)
                colvarFkMedidaRecuperacao.ColumnName = "FK_MedidaRecuperacao"
                colvarFkMedidaRecuperacao.DataType = DbType.Int32
                colvarFkMedidaRecuperacao.MaxLength = 0
                colvarFkMedidaRecuperacao.AutoIncrement = False
                colvarFkMedidaRecuperacao.IsNullable = True
                colvarFkMedidaRecuperacao.IsPrimaryKey = False
                colvarFkMedidaRecuperacao.IsForeignKey = False
                colvarFkMedidaRecuperacao.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkMedidaRecuperacao)

                Dim colvarFkSumario As New TableSchema.TableColumn(tblSchema)
                colvarFkSumario.ColumnName = "FK_Sumario"
                colvarFkSumario.DataType = DbType.Int32
                colvarFkSumario.MaxLength = 0
                colvarFkSumario.AutoIncrement = False
                colvarFkSumario.IsNullable = True
                colvarFkSumario.IsPrimaryKey = False
                colvarFkSumario.IsForeignKey = False
                colvarFkSumario.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkSumario)

                Dim colvarFkLinhaMatriculaFalta As New TableSchema.TableColumn(tblSchema)
                colvarFkLinhaMatriculaFalta.ColumnName = "FK_LinhaMatriculaFalta"
                colvarFkLinhaMatriculaFalta.DataType = DbType.Int32
                colvarFkLinhaMatriculaFalta.MaxLength = 0
                colvarFkLinhaMatriculaFalta.AutoIncrement = False
                colvarFkLinhaMatriculaFalta.IsNullable = True
                colvarFkLinhaMatriculaFalta.IsPrimaryKey = False
                colvarFkLinhaMatriculaFalta.IsForeignKey = False
                colvarFkLinhaMatriculaFalta.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkLinhaMatriculaFalta)

                Dim colvarFkTempoTipoFalta As New TableSchema.TableColumn(tblSchema)
                colvarFkTempoTipoFalta.ColumnName = "FK_TempoTipoFalta"
                colvarFkTempoTipoFalta.DataType = DbType.Int32
                colvarFkTempoTipoFalta.MaxLength = 0
                colvarFkTempoTipoFalta.AutoIncrement = False
                colvarFkTempoTipoFalta.IsNullable = True
                colvarFkTempoTipoFalta.IsPrimaryKey = False
                colvarFkTempoTipoFalta.IsForeignKey = False
                colvarFkTempoTipoFalta.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkTempoTipoFalta)

                ' Audit columns at positions 6 to 9: two nullable DateTime stamps and two
                ' AnsiString user names limited to 50 characters.
                Dim colvarCreatedOn As New TableSchema.TableColumn(tblSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(tblSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(tblSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedBy)

                ' The finished schema is stored in the shared BaseSchema and registered with the
                ' provider under the table name, so queries made through the provider can resolve
                ' this table by name.
                BaseSchema = tblSchema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_EstatutoAlunoSumarioRecupera", tblSchema)
            End If
        End Sub

        ''' <summary>
        ''' Goes through the Schema property, which guarantees the table definition exists before
        ''' the Query is created from it.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        ''' <summary>
        ''' Read and written as a plain Integer with no null mapping, because the key column is
        ''' declared non-nullable.
        ''' </summary>
        <XmlAttribute("Pk_EstatutoAlunoSumarioRecupera")> _
        Public Property Pk_EstatutoAlunoSumarioRecupera() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_EstatutoAlunoSumarioRecupera)
            End Get
            Set
                SetColumnValue(Columns.Pk_EstatutoAlunoSumarioRecupera, value)
            End Set
        End Property

        ''' <summary>
        ''' Exposes a nullable column as a non-nullable Integer. The getter turns a database null
        ''' into 0, so a stored 0 and a missing value read the same; use Fk_MediaCorretivaHasValue
        ''' to tell them apart.
        ''' </summary>
        <XmlAttribute("Fk_MediaCorretiva")> _
        Public Property Fk_MediaCorretiva() As Integer
            Get
                Dim result = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MediaCorretiva)
                Return (If(result.HasValue, result.Value, 0))
            End Get
            Set
                ' Assigning any Integer, 0 included, stores that value and makes the column
                ' non-null. Putting the column back to null is done only through the HasValue
                ' setter.
                SetColumnValue(Columns.Fk_MediaCorretiva, value)
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for the nullable column. It is excluded from XML serialization, so only
        ''' the value attribute is written.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_MediaCorretivaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MediaCorretiva).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MediaCorretiva)
                ' False always clears the column to null. True writes 0 only when the column is
                ' currently null, so setting True on a column that holds 7 leaves the 7 in place.
                If Not value Then
                    SetColumnValue(Columns.Fk_MediaCorretiva, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_MediaCorretiva, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null-to-0 reading and HasValue pairing as Fk_MediaCorretiva.
        ''' </summary>
        <XmlAttribute("Fk_MedidaRecuperacao")> _
        Public Property Fk_MedidaRecuperacao() As Integer
            Get
                Dim result = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MedidaRecuperacao)
                Return (If(result.HasValue, result.Value, 0))
            End Get
            Set
                SetColumnValue(Columns.Fk_MedidaRecuperacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Same three-way rule as the other flags: False clears the column, True on a null column
        ''' writes 0, and True on a set column keeps its value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_MedidaRecuperacaoHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MedidaRecuperacao).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MedidaRecuperacao)
                If Not value Then
                    SetColumnValue(Columns.Fk_MedidaRecuperacao, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_MedidaRecuperacao, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null FK_Sumario also reads as 0; check Fk_SumarioHasValue before treating 0 as a real
        ''' reference.
        ''' </summary>
        <XmlAttribute("Fk_Sumario")> _
        Public Property Fk_Sumario() As Integer
            Get
                Dim result = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Sumario)
                Return (If(result.HasValue, result.Value, 0))
            End Get
            Set
                SetColumnValue(Columns.Fk_Sumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_SumarioHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Sumario).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Sumario)
                If Not value Then
                    SetColumnValue(Columns.Fk_Sumario, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_Sumario, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same null-to-0 mapping as the integer properties above.
        ''' </summary>
        <XmlAttribute("Fk_LinhaMatriculaFalta")> _
        Public Property Fk_LinhaMatriculaFalta() As Integer
            Get
                Dim result = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta)
                Return (If(result.HasValue, result.Value, 0))
            End Get
            Set
                SetColumnValue(Columns.Fk_LinhaMatriculaFalta, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_LinhaMatriculaFaltaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaFalta)
                If Not value Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaFalta, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaFalta, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Last of the nullable integer columns, handled exactly like the others.
        ''' </summary>
        <XmlAttribute("Fk_TempoTipoFalta")> _
        Public Property Fk_TempoTipoFalta() As Integer
            Get
                Dim result = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoTipoFalta)
                Return (If(result.HasValue, result.Value, 0))
            End Get
            Set
                SetColumnValue(Columns.Fk_TempoTipoFalta, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_TempoTipoFaltaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoTipoFalta).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoTipoFalta)
                If Not value Then
                    SetColumnValue(Columns.Fk_TempoTipoFalta, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_TempoTipoFalta, 0)
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                ' A null CreatedOn reads as 1 January 1900. CreatedOnHasValue set to True on a
                ' null column writes that same date, so the getter and the flag setter agree on
                ' the value.
                Return (If(result.HasValue, result.Value, New DateTime(1900, 1, 1)))
            End Get
            Set
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not val.HasValue Then
                    ' Keeps the flag setter consistent with the getter: after this, CreatedOn
                    ' reads 1900-01-01 and CreatedOnHasValue reads True.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns have no HasValue companion; a null value comes back from the getter as
        ''' Nothing rather than being mapped to a default.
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

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' Uses the same 1 January 1900 reading for null as CreatedOn, and
                ' ModifiedOnHasValue writes that date when set to True on a null column.
                Return (If(result.HasValue, result.Value, New DateTime(1900, 1, 1)))
            End Get
            Set
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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
#End Region


#Region "ObjectDataSource support"

        ''' <summary>
        ''' Insert entry point for data-bound controls. It builds a new record, sets every non-key
        ''' column from the arguments and saves it. Because the parameters are plain Integer and
        ''' DateTime, passing 0 stores 0 rather than null, and the audit values are saved exactly as
        ''' given.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_MediaCorretiva As Integer, ByVal varFk_MedidaRecuperacao As Integer, ByVal varFk_Sumario As Integer, ByVal varFk_LinhaMatriculaFalta As Integer, ByVal varFk_TempoTipoFalta As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As EstatutoAlunoSumarioRecupera = New EstatutoAlunoSumarioRecupera()
            item.Fk_MediaCorretiva = varFk_MediaCorretiva
            item.Fk_MedidaRecuperacao = varFk_MedidaRecuperacao
            item.Fk_Sumario = varFk_Sumario
            item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
            item.Fk_TempoTipoFalta = varFk_TempoTipoFalta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The name passed to Save is the web request's user when running under ASP.NET, and
            ' the current thread principal's name otherwise.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Update entry point. No row is loaded first: a fresh object is filled from the arguments,
        ''' so every column, audit fields included, is overwritten with whatever the caller passes.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_EstatutoAlunoSumarioRecupera As Integer, ByVal varFk_MediaCorretiva As Integer, ByVal varFk_MedidaRecuperacao As Integer, ByVal varFk_Sumario As Integer, ByVal varFk_LinhaMatriculaFalta As Integer, ByVal varFk_TempoTipoFalta As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As EstatutoAlunoSumarioRecupera = New EstatutoAlunoSumarioRecupera()
            item.Pk_EstatutoAlunoSumarioRecupera = varPk_EstatutoAlunoSumarioRecupera
            item.Fk_MediaCorretiva = varFk_MediaCorretiva
            item.Fk_MedidaRecuperacao = varFk_MedidaRecuperacao
            item.Fk_Sumario = varFk_Sumario
            item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
            item.Fk_TempoTipoFalta = varFk_TempoTipoFalta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The parameterless constructor marked the object new. Clearing IsNew makes Save treat
            ' it as the existing row identified by the key set above, instead of inserting a
            ' second row.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region


#Region "Typed Columns"

        ''' <summary>
        ''' The typed column accessors read Schema.Columns by position, so each index must match the
        ''' order of the Columns.Add calls in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EstatutoAlunoSumarioRecuperaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MediaCorretivaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MedidaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 3 is the fourth column added in GetTableSchema, FK_Sumario.
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TempoTipoFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

#End Region


#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names used by every property accessor and available to
        ''' LoadByParam callers. Each string must equal the ColumnName given in GetTableSchema;
        ''' these differ in case from the property names, for example PK_ in the column name against
        ''' Pk_ in the property.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            Public Shared Pk_EstatutoAlunoSumarioRecupera As String = "PK_EstatutoAlunoSumarioRecupera"
            Public Shared Fk_MediaCorretiva As String = "FK_MediaCorretiva"
            Public Shared Fk_MedidaRecuperacao As String = "FK_MedidaRecuperacao"
            Public Shared Fk_Sumario As String = "FK_Sumario"
            Public Shared Fk_LinhaMatriculaFalta As String = "FK_LinhaMatriculaFalta"
            Public Shared Fk_TempoTipoFalta As String = "FK_TempoTipoFalta"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure

#End Region


    End Class
End Namespace
