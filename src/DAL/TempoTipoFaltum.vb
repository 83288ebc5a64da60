' Maps rows of the dbo.M_TempoTipoFalta table to an active-record object through SubSonic. The
' column schema is shared, built lazily, and registered once with the SubSonicProvider data
' service. The constructors, the Schema property, CreateQuery and the positional column accessors
' all reach that schema before they touch any data. Instance properties read and write column
' values by name through the base class, and each nullable column pairs a value property with a
' HasValue flag. Shared Insert and Update helpers fill a fresh object from arguments and save it
' under the current web or thread user name, and two relationship properties load related records
' by foreign-key value.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
    #Region "TempoTipoFaltum Class"
    ''' <summary>
    ''' Loading, change tracking and saving come from the generic ActiveRecord base, which is closed
    ''' over this class. Shared members used here, such as BaseSchema and IsSchemaInitialized,
    ''' therefore belong to this table's type alone.
    ''' </summary>
    <Serializable()> _
    Public Class TempoTipoFaltum
        Inherits ActiveRecord(Of TempoTipoFaltum)


#Region " Constructors "

        ''' <summary>
        ''' Creates an unsaved record. The schema is ensured first so the column definitions exist
        ''' before SetDefaults fills defaults, and MarkNew then flags the object as a new row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls SetDefaults. With True it
        ''' calls ForceDefaults instead. With False no default step runs at all before MarkNew.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Thin wrapper called by three constructors, so the default-setting step runs the same way
        ''' in each.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key through LoadByKey. This constructor does not call
        ''' MarkNew, so the record's state afterwards comes from the load rather than from this
        ''' class.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the record matching one column/value pair through LoadByParam. columnName is a
        ''' database column name, such as the strings held in the Columns structure.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

#End Region

#Region " Schema and Query Accessor "
        ''' <summary>
        ''' Only delegates to GetTableSchema, which returns early once the schema is initialized, so
        ''' repeated calls from every constructor do no extra work.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema on the first access, when BaseSchema is still Nothing, and returns the
        ''' same object after that. Shared callers such as CreateQuery and the column accessors go
        ''' through this property, so they work before any instance has been constructed.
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
        ''' The order of the Add calls below fixes each column's index: PK_TempoTipoFalta is 0 and
        ''' HoraTermo is 12. The Columns accessors further down read by those positions, so
        ''' inserting or reordering a column here shifts every one of them.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table
                ' The table is described against the SubSonicProvider data service. The same
                ' provider name is used for AddSchema at the end, so the definition and its
                ' registration refer to one provider.
                schema = New TableSchema.Table("M_TempoTipoFalta", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPk_TempoTipoFalta As TableSchema.TableColumn
                colvarPk_TempoTipoFalta = New TableSchema.TableColumn(schema)
                colvarPk_TempoTipoFalta.ColumnName = "PK_TempoTipoFalta"
                colvarPk_TempoTipoFalta.DataType = DbType.Int32
                ' MaxLength 0 is used for every non-string column; only the AnsiString columns
                ' carry a real width (255 or 10).
                colvarPk_TempoTipoFalta.MaxLength = 0
                ' The key is generated by the database and is not nullable, which is why Insert
                ' never assigns it and why its property has no HasValue companion.
                colvarPk_TempoTipoFalta.AutoIncrement = True
                colvarPk_TempoTipoFalta.IsNullable = False
                colvarPk_TempoTipoFalta.IsPrimaryKey = True
                colvarPk_TempoTipoFalta.IsForeignKey = False
                colvarPk_TempoTipoFalta.IsReadOnly = False
                schema.Columns.Add(colvarPk_TempoTipoFalta)

                Dim colvarFk_LinhaMatriculaFalta As TableSchema.TableColumn
                colvarFk_LinhaMatriculaFalta = New TableSchema.TableColumn(schema)
                colvarFk_LinhaMatriculaFalta.ColumnName = "FK_LinhaMatriculaFalta"
                colvarFk_LinhaMatriculaFalta.DataType = DbType.Int32
                colvarFk_LinhaMatriculaFalta.MaxLength = 0
                colvarFk_LinhaMatriculaFalta.AutoIncrement = False
                ' Both foreign-key columns are nullable, so a row can exist without a linked
                ' LinhaMatriculaFalta or TipoFalta. The matching properties then read 0.
                colvarFk_LinhaMatriculaFalta.IsNullable = True
                colvarFk_LinhaMatriculaFalta.IsPrimaryKey = False
                colvarFk_LinhaMatriculaFalta.IsForeignKey = True
                colvarFk_LinhaMatriculaFalta.IsReadOnly = False

                ' Points this column at M_LinhaMatriculaFalta. The LinhaMatriculaFaltum property
                ' below resolves the same value through LinhaMatriculaFaltum.FetchByID.
                colvarFk_LinhaMatriculaFalta.ForeignKeyTableName = "M_LinhaMatriculaFalta"
                schema.Columns.Add(colvarFk_LinhaMatriculaFalta)

                Dim colvarFk_TipoFalta As TableSchema.TableColumn
                colvarFk_TipoFalta = New TableSchema.TableColumn(schema)
                ' The column name is spelled Fk_TipoFalta here, and Columns.Fk_TipoFalta and the
                ' TipoFaltum setter use exactly the same spelling.
                colvarFk_TipoFalta.ColumnName = "Fk_TipoFalta"
                colvarFk_TipoFalta.DataType = DbType.Int32
                colvarFk_TipoFalta.MaxLength = 0
                colvarFk_TipoFalta.AutoIncrement = False
                colvarFk_TipoFalta.IsNullable = True
                colvarFk_TipoFalta.IsPrimaryKey = False
                colvarFk_TipoFalta.IsForeignKey = True
                colvarFk_TipoFalta.IsReadOnly = False

                colvarFk_TipoFalta.ForeignKeyTableName = "D_TipoFalta"
                schema.Columns.Add(colvarFk_TipoFalta)

                Dim colvarTempo As TableSchema.TableColumn
                colvarTempo = New TableSchema.TableColumn(schema)
                colvarTempo.ColumnName = "Tempo"
                colvarTempo.DataType = DbType.Int32
                colvarTempo.MaxLength = 0
                colvarTempo.AutoIncrement = False
                colvarTempo.IsNullable = True
                colvarTempo.IsPrimaryKey = False
                colvarTempo.IsForeignKey = False
                colvarTempo.IsReadOnly = False
                schema.Columns.Add(colvarTempo)

                Dim colvarFk_MotivoJustificacaoFalta As TableSchema.TableColumn
                colvarFk_MotivoJustificacaoFalta = New TableSchema.TableColumn(schema)
                colvarFk_MotivoJustificacaoFalta.ColumnName = "FK_MotivoJustificacaoFalta"
                colvarFk_MotivoJustificacaoFalta.DataType = DbType.Int32
                colvarFk_MotivoJustificacaoFalta.MaxLength = 0
                colvarFk_MotivoJustificacaoFalta.AutoIncrement = False
                colvarFk_MotivoJustificacaoFalta.IsNullable = True
                colvarFk_MotivoJustificacaoFalta.IsPrimaryKey = False
                ' Although it is named like a key, this column is declared with IsForeignKey False
                ' and no foreign table, and the class offers no relationship property for it.
                colvarFk_MotivoJustificacaoFalta.IsForeignKey = False
                colvarFk_MotivoJustificacaoFalta.IsReadOnly = False
                schema.Columns.Add(colvarFk_MotivoJustificacaoFalta)

                Dim colvarCreatedOn As TableSchema.TableColumn
                colvarCreatedOn = New TableSchema.TableColumn(schema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                ' The audit columns CreatedOn through ModifiedBy are all nullable and declared
                ' writable, so the object can hold and save any value for them.
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn
                colvarCreatedBy = New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 255
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn
                colvarModifiedOn = New TableSchema.TableColumn(schema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn
                colvarModifiedBy = New TableSchema.TableColumn(schema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 255
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)

                Dim colvarIdSincro As TableSchema.TableColumn
                colvarIdSincro = New TableSchema.TableColumn(schema)
                colvarIdSincro.ColumnName = "IdSincro"
                colvarIdSincro.DataType = DbType.Int32
                colvarIdSincro.MaxLength = 0
                colvarIdSincro.AutoIncrement = False
                colvarIdSincro.IsNullable = True
                colvarIdSincro.IsPrimaryKey = False
                colvarIdSincro.IsForeignKey = False
                colvarIdSincro.IsReadOnly = False
                schema.Columns.Add(colvarIdSincro)

                Dim colvarFk_ProfessorSumario As TableSchema.TableColumn
                colvarFk_ProfessorSumario = New TableSchema.TableColumn(schema)
                colvarFk_ProfessorSumario.ColumnName = "FK_ProfessorSumario"
                colvarFk_ProfessorSumario.DataType = DbType.Int32
                colvarFk_ProfessorSumario.MaxLength = 0
                colvarFk_ProfessorSumario.AutoIncrement = False
                colvarFk_ProfessorSumario.IsNullable = True
                colvarFk_ProfessorSumario.IsPrimaryKey = False
                colvarFk_ProfessorSumario.IsForeignKey = False
                colvarFk_ProfessorSumario.IsReadOnly = False
                schema.Columns.Add(colvarFk_ProfessorSumario)

                Dim colvarHoraInicio As TableSchema.TableColumn
                colvarHoraInicio = New TableSchema.TableColumn(schema)
                colvarHoraInicio.ColumnName = "HoraInicio"
                colvarHoraInicio.DataType = DbType.AnsiString
                ' HoraInicio and HoraTermo are stored as strings of at most 10 characters rather
                ' than as times, so this class does no time parsing or range checking on them.
                colvarHoraInicio.MaxLength = 10
                colvarHoraInicio.AutoIncrement = False
                colvarHoraInicio.IsNullable = True
                colvarHoraInicio.IsPrimaryKey = False
                colvarHoraInicio.IsForeignKey = False
                colvarHoraInicio.IsReadOnly = False
                schema.Columns.Add(colvarHoraInicio)

                Dim colvarHoraTermo As TableSchema.TableColumn
                colvarHoraTermo = New TableSchema.TableColumn(schema)
                colvarHoraTermo.ColumnName = "HoraTermo"
                colvarHoraTermo.DataType = DbType.AnsiString
                colvarHoraTermo.MaxLength = 10
                colvarHoraTermo.AutoIncrement = False
                colvarHoraTermo.IsNullable = True
                colvarHoraTermo.IsPrimaryKey = False
                colvarHoraTermo.IsForeignKey = False
                colvarHoraTermo.IsReadOnly = False
                schema.Columns.Add(colvarHoraTermo)

                ' BaseSchema is set only after all thirteen columns are added. From then on the
                ' Schema property returns it without rebuilding.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_TempoTipoFalta", schema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new Query on each call. Reading Schema first ensures the schema is built and
        ''' registered with the provider before the query uses it.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region " Props "

        ''' <summary>
        ''' The key is read as a plain Integer with no HasValue flag, because the schema declares it
        ''' non-nullable.
        ''' </summary>
        <XmlAttribute("Pk_TempoTipoFalta")> _
        Public Property Pk_TempoTipoFalta() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_TempoTipoFalta)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_TempoTipoFalta, value)
            End Set
        End Property

        ''' <summary>
        ''' This nullable integer column is exposed as a plain Integer. In VB, Return Nothing from
        ''' an Integer property yields 0, so a NULL column and a stored 0 both read as 0, and
        ''' Fk_LinhaMatriculaFaltaHasValue tells them apart. Fk_TipoFalta, Tempo,
        ''' Fk_MotivoJustificacaoFalta, IdSincro and Fk_ProfessorSumario follow the same pattern.
        ''' </summary>
        <XmlAttribute("Fk_LinhaMatriculaFalta")> _
        Public Property Fk_LinhaMatriculaFalta() As Integer
            Get
                ' The value is read as Integer? so that an absent value can be tested with
                ' HasValue before it is converted to the plain Integer the property returns.
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaFalta)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' The setter takes a non-nullable Integer, so it can only store a number. Clearing
                ' the column to NULL goes through the HasValue property instead.
                SetColumnValue(Columns.Fk_LinhaMatriculaFalta, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of XML output. Serialized records therefore carry only the
        ''' value attribute, in which a NULL column appears as 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_LinhaMatriculaFaltaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaFalta).HasValue
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores Nothing, making the column NULL. Setting True acts only
                ' when the column is currently NULL and then stores 0, because the ElseIf is
                ' reached only with value True. For example, NULL then True gives 0, 7 then True
                ' stays 7, and 7 then False gives NULL.
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_LinhaMatriculaFalta)
                If Not value Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaFalta, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaFalta, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Fk_TipoFalta")> _
        Public Property Fk_TipoFalta() As Integer
            Get
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TipoFalta)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_TipoFalta, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_TipoFaltaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_TipoFalta).HasValue
            End Get
            Set(ByVal value As Boolean)
                ' Same flag logic as Fk_LinhaMatriculaFaltaHasValue. Forcing True on a NULL type
                ' stores 0, which the TipoFaltum relationship then looks up as ID 0.
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TipoFalta)
                If Not value Then
                    SetColumnValue(Columns.Fk_TipoFalta, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.Fk_TipoFalta, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL Tempo reads as 0, so TempoHasValue must be checked before treating 0 as a
        ''' recorded amount.
        ''' </summary>
        <XmlAttribute("Tempo")> _
        Public Property Tempo() As Integer
            Get
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Tempo)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Tempo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property TempoHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Tempo).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Tempo)
                If Not value Then
                    SetColumnValue(Columns.Tempo, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.Tempo, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Fk_MotivoJustificacaoFalta")> _
        Public Property Fk_MotivoJustificacaoFalta() As Integer
            Get
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MotivoJustificacaoFalta)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_MotivoJustificacaoFaltaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_MotivoJustificacaoFalta).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MotivoJustificacaoFalta)
                If Not value Then
                    SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL date reads as 1 January 1900 rather than DateTime.MinValue, and CreatedOnHasValue
        ''' distinguishes a stored date from that substitute.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim fk As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not fk.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not fk.HasValue Then
                    ' Forcing a value onto a NULL date stores the same 1900-01-01 that the getter
                    ' already reports for NULL. The value read back is unchanged, but the column
                    ' is no longer NULL.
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
        ''' Uses the same 1900-01-01 substitution for NULL as CreatedOn, with ModifiedOnHasValue as
        ''' its companion flag.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim fk As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not fk.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns have no HasValue companion; the getter returns whatever GetColumnValue
        ''' yields for the column.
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

        <XmlAttribute("IdSincro")> _
        Public Property IdSincro() As Integer
            Get
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.IdSincro)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.IdSincro, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IdSincroHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.IdSincro).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.IdSincro)
                If Not value Then
                    SetColumnValue(Columns.IdSincro, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.IdSincro, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Although named like a key, this column is not declared as a foreign key in the schema,
        ''' and no relationship property loads the record it refers to.
        ''' </summary>
        <XmlAttribute("Fk_ProfessorSumario")> _
        Public Property Fk_ProfessorSumario() As Integer
            Get
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSumario)
                If Not fk.HasValue Then
                    Return Nothing
                Else
                    Return fk.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_ProfessorSumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_ProfessorSumarioHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSumario).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fk As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSumario)
                If Not value Then
                    SetColumnValue(Columns.Fk_ProfessorSumario, Nothing)
                ElseIf value And Not fk.HasValue Then
                    SetColumnValue(Columns.Fk_ProfessorSumario, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Plain text in and out. Callers need to keep values within the 10-character width
        ''' declared in the schema.
        ''' </summary>
        <XmlAttribute("HoraInicio")> _
        Public Property HoraInicio() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraInicio)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraInicio, value)
            End Set
        End Property

        <XmlAttribute("HoraTermo")> _
        Public Property HoraTermo() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraTermo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraTermo, value)
            End Set
        End Property

#End Region


#Region "Relationships"
        ''' <summary>
        ''' Each read calls TipoFaltum.FetchByID with the current Fk_TipoFalta, and nothing is
        ''' cached in this class. When the column is NULL, the lookup is made with 0.
        ''' </summary>
        Public Property TipoFaltum() As TipoFaltum
            Get
                Return TipoFaltum.FetchByID(Me.Fk_TipoFalta)
            End Get
            Set(ByVal value As TipoFaltum)
                ' Copies the related record's Pk_TipoFalta into the Fk_TipoFalta column by its
                ' literal name. The value must not be Nothing, because its key is read directly.
                SetColumnValue("Fk_TipoFalta", value.Pk_TipoFalta)
            End Set
        End Property

        Public Property LinhaMatriculaFaltum() As LinhaMatriculaFaltum
            Get
                ' Loads on every read with the current Fk_LinhaMatriculaFalta, which is 0 when the
                ' column is NULL.
                Return LinhaMatriculaFaltum.FetchByID(Me.Fk_LinhaMatriculaFalta)
            End Get
            Set(ByVal value As LinhaMatriculaFaltum)
                ' The literal FK_LinhaMatriculaFalta matches the schema's ColumnName spelling,
                ' which differs in case from the one used for Fk_TipoFalta above.
                SetColumnValue("FK_LinhaMatriculaFalta", value.Pk_LinhaMatriculaFalta)
            End Set
        End Property

#End Region

#Region " Typed Columns "

        ''' <summary>
        ''' Builds and saves a new row from every non-key column in one call. All parameters are
        ''' non-nullable, so every nullable integer or date column ends up holding a value and never
        ''' NULL. To keep a column NULL, create an instance and clear its HasValue flag before
        ''' saving. The key is left to the database.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_LinhaMatriculaFalta As Integer, ByVal varFk_TipoFalta As Integer, ByVal varTempo As Integer, ByVal varFk_MotivoJustificacaoFalta As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varIdSincro As Integer, ByVal varFk_ProfessorSumario As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String)
            Dim item As New TempoTipoFaltum()
            item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
            item.Fk_TipoFalta = varFk_TipoFalta
            item.Tempo = varTempo
            item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.IdSincro = varIdSincro
            item.Fk_ProfessorSumario = varFk_ProfessorSumario
            item.HoraInicio = varHoraInicio
            item.HoraTermo = varHoraTermo

            ' The save is attributed to a user name: the web request's user when a current
            ' HttpContext exists, and otherwise the name from the thread's current principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes to the row identified by varPk_TempoTipoFalta without loading it first. Every
        ''' column, including CreatedOn and CreatedBy, takes the passed value, so callers must pass
        ''' the current values of any column they mean to keep.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_TempoTipoFalta As Integer, ByVal varFk_LinhaMatriculaFalta As Integer, ByVal varFk_TipoFalta As Integer, ByVal varTempo As Integer, ByVal varFk_MotivoJustificacaoFalta As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varIdSincro As Integer, ByVal varFk_ProfessorSumario As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String)
            Dim item As New TempoTipoFaltum()
            item.Pk_TempoTipoFalta = varPk_TempoTipoFalta
            item.Fk_LinhaMatriculaFalta = varFk_LinhaMatriculaFalta
            item.Fk_TipoFalta = varFk_TipoFalta
            item.Tempo = varTempo
            item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.IdSincro = varIdSincro
            item.Fk_ProfessorSumario = varFk_ProfessorSumario
            item.HoraInicio = varHoraInicio
            item.HoraTermo = varHoraTermo

            ' The constructor marked this fresh object as new. Clearing IsNew makes Save treat it
            ' as the existing row whose key was set above instead of inserting a row.
            item.IsNew = False

            ' Uses the same user-name choice as Insert: the HttpContext user when present,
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
        ''' Returns the column by position, so it depends on the Add order in GetTableSchema, where
        ''' index 0 is PK_TempoTipoFalta. Going through Schema builds the schema on first use.
        ''' </summary>
        Public Shared ReadOnly Property Pk_TempoTipoFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TipoFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property TempoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        ''' <summary>
        ''' Index 4 is FK_MotivoJustificacaoFalta. The positions follow the Add calls one for one,
        ''' with no gaps.
        ''' </summary>
        Public Shared ReadOnly Property Fk_MotivoJustificacaoFaltaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property IdSincroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProfessorSumarioColumn() As TableSchema.TableColumn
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
                ' Index 12 is the last of the thirteen columns added. A column appended to the
                ' schema would take index 13.
                Return Schema.Columns(12)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names as shared strings for GetColumnValue, SetColumnValue,
        ''' LoadByParam and query conditions. Each spelling must match its ColumnName in
        ''' GetTableSchema exactly, for example Fk_TipoFalta beside FK_LinhaMatriculaFalta.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A VB Structure must declare at least one instance member, and this field meets that
            ''' rule; the column names below are all Shared.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_TempoTipoFalta As String = "PK_TempoTipoFalta"
            Public Shared Fk_LinhaMatriculaFalta As String = "FK_LinhaMatriculaFalta"
            Public Shared Fk_TipoFalta As String = "Fk_TipoFalta"
            Public Shared Tempo As String = "Tempo"
            Public Shared Fk_MotivoJustificacaoFalta As String = "FK_MotivoJustificacaoFalta"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared IdSincro As String = "IdSincro"
            Public Shared Fk_ProfessorSumario As String = "FK_ProfessorSumario"
            Public Shared HoraInicio As String = "HoraInicio"
            Public Shared HoraTermo As String = "HoraTermo"
        End Structure

#End Region
    End Class
#End Region

End Namespace
