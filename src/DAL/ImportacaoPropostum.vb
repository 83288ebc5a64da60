' Maps rows of the M_ImportacaoProposta table to objects through SubSonic's ActiveRecord. A shared
' table schema is built once and registered with the provider, and every constructor, typed
' property, typed column accessor and query then relies on it. Each constructor makes sure the
' schema exists before it either prepares a new record or loads an existing one, so no instance
' works against an empty schema. Properties read and write values by the names held in the Columns
' structure, turn database nulls into fixed defaults, and report nullness through paired HasValue
' properties. The shared Insert and Update methods build a record from plain arguments and save it
' under the current identity name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DAL
    '''<summary>
    ''' This is an ActiveRecord class which wraps the M_ImportacaoProposta table.
    '''</summary>
    <Serializable()> _
    Public Class ImportacaoPropostum
        Inherits ActiveRecord(Of ImportacaoPropostum)

#Region "Constructors"
        ''' <summary>
        ''' Builds a blank record for insertion. The schema comes first because SetDefaults and
        ''' MarkNew work on its column list, then default values are applied, and finally the
        ''' new-record flag is set so that a later Save inserts a row rather than updating one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True the columns take the values from ForceDefaults. When it
        ''' is False no default step runs at all, unlike in the parameterless constructor. The
        ''' record is marked new in both cases.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If (useDatabaseDefaults) Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Wraps SetDefaults so that the parameterless constructor and the two loading constructors
        ''' share one call.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row whose primary key equals keyID. Defaults are applied before the load, so
        ''' loaded values replace them, and the record is not marked new here.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the record by matching one column instead of the key. columnName should be one of
        ''' the database names held in the Columns structure, such as "FK_Turma", not the property
        ''' spelling.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this first. It only delegates to GetTableSchema, which returns
        ''' immediately once the schema has been built.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema Accessor"
        ''' <summary>
        ''' Builds the schema lazily when it is still missing, so shared members such as CreateQuery
        ''' and the typed column properties work even before any instance has been constructed.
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
        ''' Describes the table one column at a time. The order of the Columns.Add calls fixes the
        ''' indexes that the typed column properties read, so inserting or moving a column here
        ''' shifts every index from 0 to 10. The IsSchemaInitialized guard makes every call after
        ''' the first one do nothing.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tblSchema As New TableSchema.Table("M_ImportacaoProposta", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tblSchema.Columns = New TableSchema.TableColumnCollection()
                ' Sets the owning schema name that goes with the table name passed to the
                ' TableSchema.Table constructor.
                tblSchema.SchemaName = "dbo"
                'columns
                Dim colvarPkImportacaoProposta As New TableSchema.TableColumn(tblSchema)
                colvarPkImportacaoProposta.ColumnName = "PK_ImportacaoProposta"
                colvarPkImportacaoProposta.DataType = System.Data.DbType.Int32
                colvarPkImportacaoProposta.MaxLength = 0
                ' The database generates the key, so Insert never sets it, while Update must
                ' supply it to identify the row.
                colvarPkImportacaoProposta.AutoIncrement = True
                colvarPkImportacaoProposta.IsNullable = False
                colvarPkImportacaoProposta.IsPrimaryKey = True
                colvarPkImportacaoProposta.IsForeignKey = False
                colvarPkImportacaoProposta.IsReadOnly = False
                tblSchema.Columns.Add(colvarPkImportacaoProposta)

                Dim colvarFkTurma As New TableSchema.TableColumn(tblSchema)
                colvarFkTurma.ColumnName = "FK_Turma"
                colvarFkTurma.DataType = System.Data.DbType.Int32
                colvarFkTurma.MaxLength = 0
                colvarFkTurma.AutoIncrement = False
                ' From here on every column is nullable. The typed properties below turn a null
                ' into a default value when it is read.
                colvarFkTurma.IsNullable = True
                colvarFkTurma.IsPrimaryKey = False
                ' IsForeignKey is False even for the FK_ columns, so this schema declares no link
                ' to other tables.
                colvarFkTurma.IsForeignKey = False
                colvarFkTurma.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkTurma)

                Dim colvarFkMomentoProposta As New TableSchema.TableColumn(tblSchema)
                colvarFkMomentoProposta.ColumnName = "FK_MomentoProposta"
                colvarFkMomentoProposta.DataType = System.Data.DbType.Int32
                colvarFkMomentoProposta.MaxLength = 0
                colvarFkMomentoProposta.AutoIncrement = False
                colvarFkMomentoProposta.IsNullable = True
                colvarFkMomentoProposta.IsPrimaryKey = False
                colvarFkMomentoProposta.IsForeignKey = False
                colvarFkMomentoProposta.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkMomentoProposta)

                Dim colvarDataReuniao As New TableSchema.TableColumn(tblSchema)
                colvarDataReuniao.ColumnName = "DataReuniao"
                colvarDataReuniao.DataType = System.Data.DbType.DateTime
                colvarDataReuniao.MaxLength = 0
                colvarDataReuniao.AutoIncrement = False
                colvarDataReuniao.IsNullable = True
                colvarDataReuniao.IsPrimaryKey = False
                colvarDataReuniao.IsForeignKey = False
                colvarDataReuniao.IsReadOnly = False
                tblSchema.Columns.Add(colvarDataReuniao)

                Dim colvarCreatedOn As New TableSchema.TableColumn(tblSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = System.Data.DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                ' AnsiString with MaxLength 250 describes a non-Unicode text column of at most 250
                ' characters. The property setters pass strings through unchanged and do not
                ' shorten them.
                colvarCreatedBy.DataType = System.Data.DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(tblSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = System.Data.DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(tblSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = System.Data.DbType.AnsiString
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedBy)

                Dim colvarDeletedOn As New TableSchema.TableColumn(tblSchema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = System.Data.DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarDeletedOn)

                Dim colvarDeletedBy As New TableSchema.TableColumn(tblSchema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = System.Data.DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarDeletedBy)

                Dim colvarPropostaIntercalar As New TableSchema.TableColumn(tblSchema)
                colvarPropostaIntercalar.ColumnName = "PropostaIntercalar"
                colvarPropostaIntercalar.DataType = System.Data.DbType.Boolean
                colvarPropostaIntercalar.MaxLength = 0
                colvarPropostaIntercalar.AutoIncrement = False
                colvarPropostaIntercalar.IsNullable = True
                colvarPropostaIntercalar.IsPrimaryKey = False
                colvarPropostaIntercalar.IsForeignKey = False
                colvarPropostaIntercalar.IsReadOnly = False
                tblSchema.Columns.Add(colvarPropostaIntercalar)

                ' Stores the finished schema in the shared slot that the Schema property and the
                ' typed column accessors read.
                BaseSchema = tblSchema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ImportacaoProposta", tblSchema)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a Query bound to this table. Going through Schema builds the schema first if no
        ''' constructor has run yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        ''' <summary>
        ''' The key column is not nullable, so it is read as a plain Integer and has no HasValue
        ''' companion.
        ''' </summary>
        <XmlAttribute("Pk_ImportacaoProposta")> _
        Public Property Pk_ImportacaoProposta() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_ImportacaoProposta)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ImportacaoProposta, value)
            End Set
        End Property

        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                ' A null column comes back as 0, so callers cannot tell a stored 0 from a missing
                ' value without checking Fk_TurmaHasValue.
                Dim varFk_Turma As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                If Not varFk_Turma.HasValue Then
                    Return 0
                Else
                    Return varFk_Turma.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer, 0 included, stores a real value. Only setting Fk_TurmaHasValue to
                ' False writes a null.
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        ''' <summary>
        ''' Reports whether the column holds a value. It is excluded from XML, so serialization
        ''' carries only the value attribute.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim varFk_Turma As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                ' False clears the column to null. True writes 0 only when the column is currently
                ' null. For example, a null column becomes 0, while a column holding 42 stays 42.
                If (Not value) Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf ((value = True) And (Not varFk_Turma.HasValue)) Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Fk_MomentoProposta")> _
        Public Property Fk_MomentoProposta() As Integer
            Get
                ' Follows the same rule as Fk_Turma: a null reads as 0.
                Dim varFk_MomentoProposta As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MomentoProposta)
                If Not varFk_MomentoProposta.HasValue Then
                    Return 0
                Else
                    Return varFk_MomentoProposta.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_MomentoProposta, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_MomentoPropostaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MomentoProposta) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False writes null, and True fills in 0 only when the column is empty, so an
                ' existing number is never overwritten.
                Dim varFk_MomentoProposta As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MomentoProposta)
                If (Not value) Then
                    SetColumnValue(Columns.Fk_MomentoProposta, Nothing)
                ElseIf ((value = True) And (Not varFk_MomentoProposta.HasValue)) Then
                    SetColumnValue(Columns.Fk_MomentoProposta, 0)
                End If
            End Set
        End Property

        <XmlAttribute("DataReuniao")> _
        Public Property DataReuniao() As DateTime
            Get
                ' A null date comes back as 1 January 1900. After DataReuniaoHasValue is set to
                ' True on an empty column, the getter returns that same date and HasValue reports
                ' True.
                Dim varDataReuniao As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataReuniao)
                If Not varDataReuniao.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varDataReuniao.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataReuniao, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataReuniaoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataReuniao) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim varDataReuniao As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataReuniao)
                If (Not value) Then
                    SetColumnValue(Columns.DataReuniao, Nothing)
                ElseIf ((value = True) And (Not varDataReuniao.HasValue)) Then
                    ' Writes the same 1900-01-01 value that the getter returns for null, which
                    ' keeps the two views consistent.
                    SetColumnValue(Columns.DataReuniao, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' The audit date columns follow the DataReuniao pattern: a null reads as 1 January
                ' 1900.
                Dim varCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not varCreatedOn.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varCreatedOn.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True on an empty CreatedOn stores 1900-01-01, not the current time. Nothing in
                ' this class fills the audit dates automatically.
                Dim varCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If (Not value) Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf ((value = True) And (Not varCreatedOn.HasValue)) Then
                    SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                ' String columns have no HasValue companion. The value is returned exactly as
                ' GetColumnValue gives it.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' A null reads as 1900-01-01. Use ModifiedOnHasValue to tell it apart from a real
                ' modification date.
                Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not varModifiedOn.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varModifiedOn.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False clears the column. True stores the 1900 date only if the column is still
                ' null.
                Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If (Not value) Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf ((value = True) And (Not varModifiedOn.HasValue)) Then
                    SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy() As String
            Get
                ' Returned as GetColumnValue gives it, with no null mapping.
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn() As DateTime
            Get
                ' A null reads as 1900-01-01, so checking DeletedOn against a date alone cannot
                ' tell whether the column is null. DeletedOnHasValue answers that.
                Dim varDeletedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
                If Not varDeletedOn.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varDeletedOn.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DeletedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The same rule as the other date flags: True fills 1900-01-01 only into an empty
                ' column.
                Dim varDeletedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
                If (Not value) Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                ElseIf ((value = True) And (Not varDeletedOn.HasValue)) Then
                    SetColumnValue(Columns.DeletedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("DeletedBy")> _
        Public Property DeletedBy() As String
            Get
                ' Returned as GetColumnValue gives it, with no null mapping.
                Return GetColumnValue(Of String)(Columns.DeletedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.DeletedBy, value)
            End Set
        End Property

        <XmlAttribute("PropostaIntercalar")> _
        Public Property PropostaIntercalar() As Boolean
            Get
                ' A null reads as False, which looks the same as a stored False unless
                ' PropostaIntercalarHasValue is checked.
                Dim varPropostaIntercalar As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PropostaIntercalar)
                If Not varPropostaIntercalar.HasValue Then
                    Return False
                Else
                    Return varPropostaIntercalar.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.PropostaIntercalar, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property PropostaIntercalarHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.PropostaIntercalar) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim varPropostaIntercalar As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PropostaIntercalar)
                If (Not value) Then
                    SetColumnValue(Columns.PropostaIntercalar, Nothing)
                ElseIf ((value = True) And (Not varPropostaIntercalar.HasValue)) Then
                    ' Setting the flag to True on a null column stores False, not True. HasValue
                    ' only makes sure some value exists. For example, a null column becomes
                    ' PropostaIntercalar False with PropostaIntercalarHasValue True.
                    SetColumnValue(Columns.PropostaIntercalar, False)
                End If
            End Set
        End Property

#End Region


#Region "Typed Columns"

        ''' <summary>
        ''' These indexes mirror the Add order in GetTableSchema: 0 is the key and 10 is
        ''' PropostaIntercalar. Reading through Schema builds the schema first if needed.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ImportacaoPropostaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MomentoPropostaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DataReuniaoColumn() As TableSchema.TableColumn
            Get
                ' Index 3 is DataReuniao because it was the fourth column added.
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property PropostaIntercalarColumn() As TableSchema.TableColumn
            Get
                ' The last index, 10, matches the final Add in GetTableSchema.
                Return Schema.Columns(10)
            End Get
        End Property

#End Region
#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names that the properties pass to GetColumnValue and
        ''' SetColumnValue. Each string must equal the ColumnName set in GetTableSchema, or the
        ''' property will address a column the schema does not have.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            ''' <summary>
            ''' The strings keep the database casing, PK_ and FK_, even though the property names
            ''' are spelled Pk_ and Fk_.
            ''' </summary>
            Public Shared Pk_ImportacaoProposta As String = "PK_ImportacaoProposta"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared Fk_MomentoProposta As String = "FK_MomentoProposta"
            Public Shared DataReuniao As String = "DataReuniao"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"
            Public Shared PropostaIntercalar As String = "PropostaIntercalar"
        End Structure

#End Region
#Region "Shared Insert"
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varFk_MomentoProposta As Integer, ByVal varDataReuniao As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varPropostaIntercalar As Boolean)
            ' The parameterless constructor marks the record as new, so Save inserts it. The key
            ' is left for the database to generate.
            Dim item As New ImportacaoPropostum()
            ' The parameters are not nullable, so every column receives the argument's value and
            ' this method cannot leave any column null.
            item.Fk_Turma = varFk_Turma
            item.Fk_MomentoProposta = varFk_MomentoProposta
            item.DataReuniao = varDataReuniao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.PropostaIntercalar = varPropostaIntercalar
            ' Inside an HTTP request the web user's name is passed to Save. Otherwise the name of
            ' the thread's current principal is used.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Shared Update"
        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ImportacaoProposta As Integer, ByVal varFk_Turma As Integer, ByVal varFk_MomentoProposta As Integer, ByVal varDataReuniao As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varPropostaIntercalar As Boolean)
            ' Builds the record from the arguments instead of loading the row, so every column is
            ' overwritten, CreatedOn and CreatedBy included. Callers must pass the existing values
            ' to keep them.
            Dim item As New ImportacaoPropostum()
            item.Pk_ImportacaoProposta = varPk_ImportacaoProposta
            item.Fk_Turma = varFk_Turma
            item.Fk_MomentoProposta = varFk_MomentoProposta
            item.DataReuniao = varDataReuniao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.PropostaIntercalar = varPropostaIntercalar
            ' Clearing IsNew makes Save treat the record as existing, so it updates the row
            ' identified by varPk_ImportacaoProposta instead of inserting a new one.
            item.IsNew = False
            ' Chooses the identity name the same way as Insert.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region
    End Class
End Namespace
