' Maps the dbo.P_SumarioDTurmaDCurso table to a SubSonic ActiveRecord with eleven columns: an
' auto-increment integer key plus nullable integer, text and date fields. The schema is built once
' on first use, stored in BaseSchema and registered with the SubSonicProvider. Every constructor,
' typed column accessor and CreateQuery goes through that schema. The typed properties read and
' write values by the names in the Columns structure, turning database nulls into 0 or a fixed
' DateTime, and HasValue companions tell null apart from those values. The shared Insert and
' Update methods build an instance from their arguments and save it under the current user's name.
Imports SubSonic
Imports SubSonic.DataService
Imports SubSonic.SqlFragment
Imports SubSonic.Utilities
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
#Region "SumarioDTurmaDCurso Table Structure"
    ''' <summary>
    ''' Each instance stands for one row. ActiveRecord supplies loading and saving, and this class
    ''' supplies the table schema and typed accessors on top of it.
    ''' </summary>
    <Serializable()> _
    Public Class SumarioDTurmaDCurso
        Inherits ActiveRecord(Of SumarioDTurmaDCurso)

#Region "Default Settings"
#Region "Constructors"
        ''' <summary>
        ''' Creates an unsaved row with the values from SetDefaults. SetSQLProps runs first so the
        ''' column list exists before defaults are applied and the row is marked new.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub
        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls SetDefaults. Defaults are
        ''' applied only when useDatabaseDefaults is True, through ForceDefaults, and with False the
        ''' row starts without them.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub


        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        ''' <summary>
        ''' Loads an existing row whose primary key equals keyID. Defaults are set first, and then
        ''' the lookup by key fills the columns.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Loads the row matched by any column name and value instead of by the key, after the same
        ''' schema and default setup.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

#End Region
#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Called at the start of every constructor and by Schema, so the table metadata exists
        ''' before any column value is touched.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
        ''' <summary>
        ''' Builds the schema lazily on first access. Later calls return the same shared BaseSchema.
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
            ' This guard skips the whole build once the schema has been initialized, so the column
            ' list below is created and registered only once.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As New TableSchema.[Table]("P_SumarioDTurmaDCurso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                ' Column order matters here. The typed *Column accessors below index
                ' Schema.Columns by position, from 0 for the key to 10 for FK_Turma, so inserting
                ' or reordering Add calls shifts which column each accessor returns.
                Dim colvarPkSumarioDTurmaDCurso As New TableSchema.TableColumn(schema)
                colvarPkSumarioDTurmaDCurso.ColumnName = "PK_SumarioDTurmaDCurso"
                colvarPkSumarioDTurmaDCurso.DataType = DbType.Int32
                colvarPkSumarioDTurmaDCurso.MaxLength = 0
                ' The database generates the key, which is why Insert never sets it and Update
                ' takes it only to pick the row.
                colvarPkSumarioDTurmaDCurso.AutoIncrement = True
                colvarPkSumarioDTurmaDCurso.IsNullable = False
                colvarPkSumarioDTurmaDCurso.IsPrimaryKey = True
                colvarPkSumarioDTurmaDCurso.IsForeignKey = False
                colvarPkSumarioDTurmaDCurso.IsReadOnly = False
                schema.Columns.Add(colvarPkSumarioDTurmaDCurso)

                Dim colvarFkProfessor As New TableSchema.TableColumn(schema)
                colvarFkProfessor.ColumnName = "FK_Professor"
                colvarFkProfessor.DataType = DbType.Int32
                colvarFkProfessor.MaxLength = 0
                colvarFkProfessor.AutoIncrement = False
                colvarFkProfessor.IsNullable = True
                colvarFkProfessor.IsPrimaryKey = False
                ' Although it is named as a foreign key, FK_Professor is declared as a plain
                ' nullable integer with IsForeignKey False, and FK_Turma is declared the same way.
                colvarFkProfessor.IsForeignKey = False
                colvarFkProfessor.IsReadOnly = False
                schema.Columns.Add(colvarFkProfessor)

                Dim colvarTipoSumario As New TableSchema.TableColumn(schema)
                colvarTipoSumario.ColumnName = "TipoSumario"
                ' AnsiString is non-Unicode text. MaxLength 50 is the declared bound for
                ' TipoSumario, and CreatedBy and ModifiedBy use the same bound.
                colvarTipoSumario.DataType = DbType.AnsiString
                colvarTipoSumario.MaxLength = 50
                colvarTipoSumario.AutoIncrement = False
                colvarTipoSumario.IsNullable = True
                colvarTipoSumario.IsPrimaryKey = False
                colvarTipoSumario.IsForeignKey = False
                colvarTipoSumario.IsReadOnly = False
                schema.Columns.Add(colvarTipoSumario)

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

                Dim colvarDataSumario As New TableSchema.TableColumn(schema)
                colvarDataSumario.ColumnName = "DataSumario"
                colvarDataSumario.DataType = DbType.DateTime
                colvarDataSumario.MaxLength = 0
                colvarDataSumario.AutoIncrement = False
                colvarDataSumario.IsNullable = True
                colvarDataSumario.IsPrimaryKey = False
                colvarDataSumario.IsForeignKey = False
                colvarDataSumario.IsReadOnly = False
                schema.Columns.Add(colvarDataSumario)

                Dim colvarSumario As New TableSchema.TableColumn(schema)
                colvarSumario.ColumnName = "Sumario"
                colvarSumario.DataType = DbType.AnsiString
                ' Integer.MaxValue declares Sumario as text with no practical length bound, unlike
                ' the 50-character columns.
                colvarSumario.MaxLength = Integer.MaxValue
                colvarSumario.AutoIncrement = False
                colvarSumario.IsNullable = True
                colvarSumario.IsPrimaryKey = False
                colvarSumario.IsForeignKey = False
                colvarSumario.IsReadOnly = False
                schema.Columns.Add(colvarSumario)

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

                ' BaseSchema is assigned here, so from now on the Schema property returns this
                ' object instead of calling SetSQLProps again.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("P_SumarioDTurmaDCurso", schema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a Query bound to this table's schema. Reading Schema builds the schema first if
        ''' it does not exist yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        <XmlAttribute("Pk_SumarioDTurmaDCurso")> _
        Public Property Pk_SumarioDTurmaDCurso() As Integer
            Get
                ' The key column is not nullable, so it is read directly as Integer and has no
                ' HasValue companion.
                Return GetColumnValue(Of Integer)(Columns.Pk_SumarioDTurmaDCurso)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_SumarioDTurmaDCurso, value)
            End Set
        End Property

        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                ' A null column reads as 0, so 0 here cannot be told apart from a missing
                ' professor. Check Fk_ProfessorHasValue to tell the two apart.
                Dim temp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor)
                If Not temp.HasValue Then
                    Return 0
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Assigning any Integer, 0 included, stores a real value. Clearing the column back
                ' to null is done only through Fk_ProfessorHasValue.
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes Nothing, which clears the column. Setting True writes 0
                ' only when the column is null and leaves an existing value alone. For example,
                ' with FK_Professor null, setting True stores 0, and Fk_Professor then reads 0
                ' with HasValue True; with FK_Professor 7, setting True keeps 7.
                Dim v As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor)
                If Not value Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                ElseIf value And Not v.HasValue Then
                    SetColumnValue(Columns.Fk_Professor, 0)
                End If
            End Set
        End Property


        <XmlAttribute("TipoSumario")> _
        Public Property TipoSumario() As String
            Get
                Return GetColumnValue(Of String)(Columns.TipoSumario)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TipoSumario, value)
            End Set
        End Property

        <XmlAttribute("AnoLectivo")> _
        Public Property AnoLectivo() As Integer
            Get
                ' Uses the same null-to-0 mapping as Fk_Professor, so a missing year and a year of
                ' 0 read the same.
                Dim temp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
                If Not temp.HasValue Then
                    Return 0
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivo, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property AnoLectivoHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Follows the same three cases as Fk_ProfessorHasValue: False clears the column,
                ' True on null writes 0, and True on a stored value changes nothing.
                Dim v As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
                If Not value Then
                    SetColumnValue(Columns.AnoLectivo, Nothing)
                ElseIf value And Not v.HasValue Then
                    SetColumnValue(Columns.AnoLectivo, 0)
                End If
            End Set
        End Property


        <XmlAttribute("DataSumario")> _
        Public Property DataSumario() As DateTime
            Get
                ' A null DataSumario reads back as a fixed sentinel DateTime. Callers that compare
                ' or display dates should check DataSumarioHasValue first.
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataSumario)
                If Not temp.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataSumario, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property DataSumarioHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataSumario).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True on a null column stores the same sentinel DateTime that the getter returns
                ' for null. The getter's result stays the same, but HasValue becomes True and the
                ' sentinel is saved as a real date.
                Dim v As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataSumario)
                If Not value Then
                    SetColumnValue(Columns.DataSumario, Nothing)
                ElseIf value And Not v.HasValue Then
                    SetColumnValue(Columns.DataSumario, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property


        <XmlAttribute("Sumario")> _
        Public Property Sumario() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sumario)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sumario, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' Uses the same sentinel mapping as DataSumario, so a row without CreatedOn reads
                ' as the sentinel date instead of failing.
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If Not temp.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False clears CreatedOn, True on null stores the sentinel date, and True on a
                ' stored date keeps it.
                Dim v As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not v.HasValue Then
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

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' Maps null to the same sentinel date as CreatedOn and DataSumario.
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not temp.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Follows the same rules as CreatedOnHasValue, applied to ModifiedOn.
                Dim v As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not v.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                ' A null FK_Turma reads as 0, as FK_Professor does. Fk_TurmaHasValue tells the two
                ' apart.
                Dim temp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
                If Not temp.HasValue Then
                    Return 0
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False clears FK_Turma, and True writes 0 only when it is currently null.
                Dim v As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
                If Not value Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf value And Not v.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Every integer and date parameter is non-nullable, so rows created here always hold a
        ''' value in those columns. Passing 0 or the sentinel date stores that value and does not
        ''' store null. The key is left unset for the database to generate.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Professor As Integer, ByVal varTipoSumario As String, ByVal varAnoLectivo As Integer, ByVal varDataSumario As DateTime, ByVal varSumario As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Turma As Integer)
            Dim item As New SumarioDTurmaDCurso()
            item.Fk_Professor = varFk_Professor
            item.TipoSumario = varTipoSumario
            item.AnoLectivo = varAnoLectivo
            item.DataSumario = varDataSumario
            item.Sumario = varSumario
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Fk_Turma = varFk_Turma

            ' Outside a web request HttpContext.Current is Nothing, so the name is taken from the
            ' current thread's principal instead.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Builds a fresh instance instead of loading the row, so every column is written from the
        ''' arguments. A caller that wants to change one field must still pass the current values of
        ''' all the others. varPk_SumarioDTurmaDCurso picks the row.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_SumarioDTurmaDCurso As Integer, ByVal varFk_Professor As Integer, ByVal varTipoSumario As String, ByVal varAnoLectivo As Integer, ByVal varDataSumario As DateTime, ByVal varSumario As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Turma As Integer)
            Dim item As New SumarioDTurmaDCurso()
            item.Pk_SumarioDTurmaDCurso = varPk_SumarioDTurmaDCurso
            item.Fk_Professor = varFk_Professor
            item.TipoSumario = varTipoSumario
            item.AnoLectivo = varAnoLectivo
            item.DataSumario = varDataSumario
            item.Sumario = varSumario
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Fk_Turma = varFk_Turma
            ' Without this line the object would still be marked new from its constructor, and
            ' Save would try to insert it instead of updating the existing row.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Typed Columns"

        Public Shared ReadOnly Property Pk_SumarioDTurmaDCursoColumn() As TableSchema.TableColumn
            Get
                ' Position 0 must stay the key column. These indexes depend on the Add order in
                ' GetTableSchema.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property TipoSumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property SumarioColumn() As TableSchema.TableColumn
            Get
                ' Index 5 is Sumario, the unbounded text column.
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

        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                ' Index 10 is the last of the eleven columns added, so it is the highest valid
                ' index.
                Return Schema.Columns(10)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names that the property accessors pass to GetColumnValue and
        ''' SetColumnValue. Each string must match a ColumnName set in GetTableSchema, including the
        ''' upper-case PK_ and FK_ prefixes.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member, and this field
            ''' supplies it.
            ''' </summary>
            Dim x _
             As Integer
            Public Shared Pk_SumarioDTurmaDCurso As String = "PK_SumarioDTurmaDCurso"
            Public Shared Fk_Professor As String = "FK_Professor"
            Public Shared TipoSumario As String = "TipoSumario"
            Public Shared AnoLectivo As String = "AnoLectivo"
            Public Shared DataSumario As String = "DataSumario"
            Public Shared Sumario As String = "Sumario"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Fk_Turma As String = "FK_Turma"
        End Structure

#End Region

    End Class
#End Region
End Namespace
