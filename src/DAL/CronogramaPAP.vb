' Maps rows of the dbo.D_CronogramaPAP table to objects through SubSonic's ActiveRecord base. An
' eleven-column schema is built once per class, stored in BaseSchema and registered with the
' "SubSonicProvider" provider; instances, queries and the shared column accessors all use it. Each
' constructor first ensures that schema, then either prepares a blank record marked new or loads
' one by key or by a column value. Typed properties read and write values by database column name
' through the Columns structure. They turn database nulls into 0 or 1 January 1900, and each
' nullable number or date has a paired HasValue flag. The shared Insert and Update methods build a
' record from loose arguments and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL

''' <summary>
''' This is an ActiveRecord class which wraps the D_CronogramaPAP table.
''' </summary>
<Serializable()> _
Public Class CronogramaPAP
    Inherits ActiveRecord(Of CronogramaPAP)

    ''' <summary>
    ''' Every constructor calls SetSQLProps first, so the shared schema exists before defaults are
    ''' applied or a row is loaded.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. Database defaults
    ''' come from ForceDefaults only when the flag is True; otherwise columns are left unset. In
    ''' both cases the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wrapper so the blank and loading constructors share one defaults call.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are set before the load. Unlike the two blank constructors, this one does not call
    ''' MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' columnName is matched against the schema's column names, which use the database spelling
    ''' held in the Columns structure, e.g. "FK_Escola" rather than the property name Fk_Escola.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Single entry point used by the constructors and by Schema. After the first build, repeated
    ''' calls do nothing because GetTableSchema checks IsSchemaInitialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Lazy build, so shared accessors and CreateQuery work even before any instance has
            ' been constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()
        ' Guard so the table definition is built and registered with the provider only once; later
        ' calls leave BaseSchema untouched.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("D_CronogramaPAP", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' The column collection starts empty and is filled in the fixed order below.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkCronogramaPAP As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarPkCronogramaPAP.ColumnName = "PK_CronogramaPAP"
            colvarPkCronogramaPAP.DataType = DbType.Int32
            colvarPkCronogramaPAP.MaxLength = 0
            ' Auto-increment key: Insert never assigns it, and the database supplies the value on
            ' insert.
            colvarPkCronogramaPAP.AutoIncrement = True
            colvarPkCronogramaPAP.IsNullable = False
            colvarPkCronogramaPAP.IsPrimaryKey = True
            colvarPkCronogramaPAP.IsForeignKey = False
            colvarPkCronogramaPAP.IsReadOnly = False
            ' Order matters: the accessors in the Columns Struct region read Schema.Columns(0) to
            ' (10) in the order these Add calls run. Inserting or reordering a column here shifts
            ' every later index.
            schemaTable.Columns.Add(colvarPkCronogramaPAP)

            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            ' Nullable in the schema, which is why the Fk_Escola property reads it as Nullable(Of
            ' Integer) and has a HasValue companion.
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkEscola)

            Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.Int32
            colvarAnoLectivo.MaxLength = 0
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = True
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False
            schemaTable.Columns.Add(colvarAnoLectivo)

            Dim colvarFase As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFase.ColumnName = "Fase"
            ' AnsiString with MaxLength 255 describes non-Unicode text of at most 255 characters.
            ' The string properties pass values through with no length check in this class.
            colvarFase.DataType = DbType.AnsiString
            colvarFase.MaxLength = 255
            colvarFase.AutoIncrement = False
            colvarFase.IsNullable = True
            colvarFase.IsPrimaryKey = False
            colvarFase.IsForeignKey = False
            colvarFase.IsReadOnly = False
            schemaTable.Columns.Add(colvarFase)

            Dim colvarActividade As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarActividade.ColumnName = "Actividade"
            colvarActividade.DataType = DbType.AnsiString
            colvarActividade.MaxLength = 255
            colvarActividade.AutoIncrement = False
            colvarActividade.IsNullable = True
            colvarActividade.IsPrimaryKey = False
            colvarActividade.IsForeignKey = False
            colvarActividade.IsReadOnly = False
            schemaTable.Columns.Add(colvarActividade)

            Dim colvarDataLimite As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDataLimite.ColumnName = "DataLimite"
            colvarDataLimite.DataType = DbType.DateTime
            colvarDataLimite.MaxLength = 0
            colvarDataLimite.AutoIncrement = False
            colvarDataLimite.IsNullable = True
            colvarDataLimite.IsPrimaryKey = False
            colvarDataLimite.IsForeignKey = False
            colvarDataLimite.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataLimite)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            ' The two user-name columns allow 50 characters, fewer than the 255 of Fase and
            ' Actividade.
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            Dim colvarFkCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' FK_Curso is added last, so it sits at index 10 after the audit columns rather than
            ' next to FK_Escola.
            colvarFkCurso.ColumnName = "FK_Curso"
            colvarFkCurso.DataType = DbType.Int32
            colvarFkCurso.MaxLength = 0
            colvarFkCurso.AutoIncrement = False
            colvarFkCurso.IsNullable = True
            colvarFkCurso.IsPrimaryKey = False
            colvarFkCurso.IsForeignKey = False
            colvarFkCurso.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkCurso)

            ' BaseSchema is assigned before provider registration; from here on Schema returns
            ' this same table object.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_CronogramaPAP", schemaTable)
        End If
    End Sub

#Region "Query Accessor"
    Public Shared Function CreateQuery() As Query
        ' The query is built on the shared schema, so it targets D_CronogramaPAP through the same
        ' provider.
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    ''' <summary>
    ''' The XML attribute uses the property spelling, while the database column is
    ''' "PK_CronogramaPAP"; Columns.Pk_CronogramaPAP supplies the database name.
    ''' </summary>
    <XmlAttribute("Pk_CronogramaPAP")> _
    Public Property Pk_CronogramaPAP() As Integer
        Get
            ' Read as plain Integer with no null branch, since the key column is declared
            ' non-nullable.
            Return GetColumnValue(Of Integer)(Columns.Pk_CronogramaPAP)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_CronogramaPAP, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A database null reads as 0, so 0 here cannot distinguish a missing value from a
            ' stored 0; Fk_EscolaHasValue tells them apart.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' This setter always stores a non-null number; only setting Fk_EscolaHasValue to False
            ' writes null.
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps the flag out of serialized XML. Only the value attribute round-trips, so a
    ''' null column comes back from XML as 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False writes null. Setting True fills in 0 only when the column is currently
            ' null, so an existing value such as 7 stays 7.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_Escola, Convert.ToInt32(0))
            End If
        End Set
    End Property

    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As Integer
        Get
            ' Same null-to-0 rule as Fk_Escola; AnoLectivoHasValue distinguishes a null year from
            ' 0.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property AnoLectivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears to null; True stores 0 only if the year is currently null.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
            If Not value Then
                SetColumnValue(Columns.AnoLectivo, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.AnoLectivo, Convert.ToInt32(0))
            End If
        End Set
    End Property

    <XmlAttribute("Fase")> _
    Public Property Fase() As String
        Get
            ' Text columns have no sentinel: a database null is returned as Nothing.
            Return GetColumnValue(Of String)(Columns.Fase)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Fase, value)
        End Set
    End Property

    <XmlAttribute("Actividade")> _
    Public Property Actividade() As String
        Get
            Return GetColumnValue(Of String)(Columns.Actividade)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Actividade, value)
        End Set
    End Property

    <XmlAttribute("DataLimite")> _
    Public Property DataLimite() As DateTime
        Get
            ' A null date reads as 1 January 1900. This is the same value the HasValue setter
            ' writes, so a stored 1900-01-01 and a null look identical here; DataLimiteHasValue
            ' separates them.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataLimite)
            If Not val.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataLimite, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property DataLimiteHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataLimite) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null date stores 1900-01-01, which the getter then returns
            ' unchanged; a date already present is kept.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataLimite)
            If Not value Then
                SetColumnValue(Columns.DataLimite, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.DataLimite, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' Same 1900-01-01 sentinel for a null creation date.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not val.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return val.Value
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
            ' False writes null; True fills 1900-01-01 only when CreatedOn is currently null.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Returned exactly as stored, Nothing for a null column.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            ' Same 1900-01-01 sentinel for a null modification date.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not val.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return val.Value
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
            ' False writes null; True fills 1900-01-01 only when ModifiedOn is currently null.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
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
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    <XmlAttribute("Fk_Curso")> _
    Public Property Fk_Curso() As Integer
        Get
            ' Null reads as 0, as for the other integer columns; use Fk_CursoHasValue to tell a
            ' missing value from a stored 0.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Curso, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_CursoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False writes null; True stores 0 only when the column is currently null.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
            If Not value Then
                SetColumnValue(Columns.Fk_Curso, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_Curso, Convert.ToInt32(0))
            End If
        End Set
    End Property

#End Region

    'no foreign key tables defined (0)

    'no ManyToMany tables defined (0)

#Region "ObjectDataSource support"

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varFase As String, ByVal varActividade As String, ByVal varDataLimite As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Curso As Integer)
        ' The parameterless constructor applies defaults and marks the record new. The primary key
        ' is left unset for the database to generate.
        Dim item As New CronogramaPAP()

        ' Every nullable column is assigned through its typed setter, so this method cannot store
        ' NULL there. Passing 0 or 1900-01-01 stores that value.
        item.Fk_Escola = varFk_Escola

        item.AnoLectivo = varAnoLectivo

        item.Fase = varFase

        item.Actividade = varActividade

        item.DataLimite = varDataLimite

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_Curso = varFk_Curso

        ' Outside a web request HttpContext.Current is Nothing, so the thread principal's identity
        ' name is passed to Save instead.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_CronogramaPAP As Integer, ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varFase As String, ByVal varActividade As String, ByVal varDataLimite As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Curso As Integer)
        ' A fresh object is built rather than loading the row, so every column receives the
        ' argument given. For example, reading a null DataLimite (1900-01-01) and passing it back
        ' stores 1900-01-01, not NULL.
        Dim item As New CronogramaPAP()

        ' The key argument selects which row the save targets.
        item.Pk_CronogramaPAP = varPk_CronogramaPAP

        item.Fk_Escola = varFk_Escola

        item.AnoLectivo = varAnoLectivo

        item.Fase = varFase

        item.Actividade = varActividade

        item.DataLimite = varDataLimite

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_Curso = varFk_Curso

        ' Clearing IsNew marks the object as an existing row, so Save updates by the key set above
        ' instead of inserting a new one.
        item.IsNew = False

        ' The user name is chosen the same way as in Insert: web user when a request is active,
        ' thread principal otherwise.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Columns Struct"
    Public Shared ReadOnly Property Pk_CronogramaPAPColumn() As TableSchema.TableColumn
        Get
            ' Index 0 matches the first Add in GetTableSchema; each accessor below relies on that
            ' order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            ' FK_Escola was added second, so it is index 1.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property FaseColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property ActividadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    ''' <summary>
    ''' DataLimite is the sixth column added, hence index 5.
    ''' </summary>
    Public Shared ReadOnly Property DataLimiteColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
        Get
            ' Last index, matching FK_Curso as the final Add.
            Return Schema.Columns(10)
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Shared fields hold the database column names used by every GetColumnValue and SetColumnValue
    ''' call in this class.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        ''' <summary>
        ''' The value differs in case from the field name ("PK_" versus "Pk_"), and the same holds
        ''' for the FK fields below.
        ''' </summary>
        Public Shared Pk_CronogramaPAP As String = "PK_CronogramaPAP"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared AnoLectivo As String = "AnoLectivo"
        Public Shared Fase As String = "Fase"
        Public Shared Actividade As String = "Actividade"
        Public Shared DataLimite As String = "DataLimite"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        ''' <summary>
        ''' Property and field are Fk_Curso, but the database column name is "FK_Curso".
        ''' </summary>
        Public Shared Fk_Curso As String = "FK_Curso"

    End Structure

End Class
End Namespace
