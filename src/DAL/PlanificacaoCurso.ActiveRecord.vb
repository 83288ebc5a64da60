' Maps rows of the dbo.M_PlanificacaoCurso table onto objects through SubSonic's ActiveRecord base
' class. The table schema is built once by GetTableSchema, kept in BaseSchema and registered with
' the "SubSonicProvider" provider; each constructor calls SetSQLProps before setting defaults or
' loading, so the schema exists before any column value is touched. The properties read and write
' column values by the name strings held in the Columns structure. Each nullable column also gets
' a HasValue companion that tells a stored null apart from the non-null fallback the main property
' returns. The shared Insert and Update methods fill a fresh instance from their arguments and
' save it under the current user's name, while the typed column accessors index the schema by the
' order in which the columns were added.
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_PlanificacaoCurso table.
''' </summary>
<Serializable()> _
Public Class PlanificacaoCurso
    Inherits ActiveRecord(Of PlanificacaoCurso)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds an empty record with SetDefaults applied, and MarkNew makes a later Save insert a row
    ''' rather than update one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Unlike the parameterless constructor, this one skips SetDefaults: when useDatabaseDefaults
    ''' is False no defaults are applied at all, and when it is True only ForceDefaults runs.
    ''' MarkNew still runs in both cases.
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
    ''' Defaults are set before LoadByKey, so the loaded column values replace them. MarkNew is not
    ''' called here, which leaves new-or-existing state to the load.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' columnName is a database column name such as the strings in Columns (for example
    ''' "FK_Turma1"), not the property name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Callers can invoke this as often as they like, because GetTableSchema does the work only on
    ''' its first effective call.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first access when BaseSchema is still Nothing, so shared callers such
    ''' as CreateQuery and the typed column accessors work even before any instance is constructed.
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
        ' The guard means the column list is built and registered only once. The order of the
        ' Columns.Add calls below fixes the indexes used by the typed column accessors (0 to 11),
        ' so a reorder or insertion here must be matched there.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tblSchema As New TableSchema.Table("M_PlanificacaoCurso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns
            Dim colvarPkPlanificacaoCurso As New TableSchema.TableColumn(tblSchema)
            colvarPkPlanificacaoCurso.ColumnName = "PK_PlanificacaoCurso"
            colvarPkPlanificacaoCurso.DataType = DbType.Int32
            colvarPkPlanificacaoCurso.MaxLength = 0
            ' The database assigns the key, which is why Insert never sets Pk_PlanificacaoCurso
            ' and Update must pass it explicitly.
            colvarPkPlanificacaoCurso.AutoIncrement = True
            colvarPkPlanificacaoCurso.IsNullable = False
            colvarPkPlanificacaoCurso.IsPrimaryKey = True
            colvarPkPlanificacaoCurso.IsForeignKey = False
            colvarPkPlanificacaoCurso.IsReadOnly = False
            tblSchema.Columns.Add(colvarPkPlanificacaoCurso)

            ' The three FK_Turma columns are nullable integers and are declared with IsForeignKey
            ' False, so the schema carries no relation metadata for them.
            Dim colvarFkTurma1 As New TableSchema.TableColumn(tblSchema)
            colvarFkTurma1.ColumnName = "FK_Turma1"
            colvarFkTurma1.DataType = DbType.Int32
            colvarFkTurma1.MaxLength = 0
            colvarFkTurma1.AutoIncrement = False
            colvarFkTurma1.IsNullable = True
            colvarFkTurma1.IsPrimaryKey = False
            colvarFkTurma1.IsForeignKey = False
            colvarFkTurma1.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkTurma1)

            Dim colvarFkTurma2 As New TableSchema.TableColumn(tblSchema)
            colvarFkTurma2.ColumnName = "FK_Turma2"
            colvarFkTurma2.DataType = DbType.Int32
            colvarFkTurma2.MaxLength = 0
            colvarFkTurma2.AutoIncrement = False
            colvarFkTurma2.IsNullable = True
            colvarFkTurma2.IsPrimaryKey = False
            colvarFkTurma2.IsForeignKey = False
            colvarFkTurma2.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkTurma2)

            Dim colvarFkTurma3 As New TableSchema.TableColumn(tblSchema)
            colvarFkTurma3.ColumnName = "FK_Turma3"
            colvarFkTurma3.DataType = DbType.Int32
            colvarFkTurma3.MaxLength = 0
            colvarFkTurma3.AutoIncrement = False
            colvarFkTurma3.IsNullable = True
            colvarFkTurma3.IsPrimaryKey = False
            colvarFkTurma3.IsForeignKey = False
            colvarFkTurma3.IsReadOnly = False
            tblSchema.Columns.Add(colvarFkTurma3)

            Dim colvarNomePlanificacao As New TableSchema.TableColumn(tblSchema)
            colvarNomePlanificacao.ColumnName = "NomePlanificacao"
            ' AnsiString with MaxLength 255 describes a non-Unicode text column; the 250 used for
            ' the CreatedBy, ModifiedBy and DeletedBy columns follows the same pattern.
            colvarNomePlanificacao.DataType = DbType.AnsiString
            colvarNomePlanificacao.MaxLength = 255
            colvarNomePlanificacao.AutoIncrement = False
            colvarNomePlanificacao.IsNullable = True
            colvarNomePlanificacao.IsPrimaryKey = False
            colvarNomePlanificacao.IsForeignKey = False
            colvarNomePlanificacao.IsReadOnly = False
            tblSchema.Columns.Add(colvarNomePlanificacao)

            ' The six audit columns (created, modified and deleted, each with a time and a user)
            ' are all nullable, so a row may leave any of them empty.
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
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As New TableSchema.TableColumn(tblSchema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            tblSchema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New TableSchema.TableColumn(tblSchema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            tblSchema.Columns.Add(colvarDeletedBy)

            ' A nullable Boolean column; its property maps a stored null to False.
            Dim colvarUltimaPlanificacaoAplicada As New TableSchema.TableColumn(tblSchema)
            colvarUltimaPlanificacaoAplicada.ColumnName = "UltimaPlanificacaoAplicada"
            colvarUltimaPlanificacaoAplicada.DataType = DbType.Boolean
            colvarUltimaPlanificacaoAplicada.MaxLength = 0
            colvarUltimaPlanificacaoAplicada.AutoIncrement = False
            colvarUltimaPlanificacaoAplicada.IsNullable = True
            colvarUltimaPlanificacaoAplicada.IsPrimaryKey = False
            colvarUltimaPlanificacaoAplicada.IsForeignKey = False
            colvarUltimaPlanificacaoAplicada.IsReadOnly = False
            tblSchema.Columns.Add(colvarUltimaPlanificacaoAplicada)

            ' BaseSchema is assigned before the provider registration so that Schema returns the
            ' finished table from now on.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_PlanificacaoCurso", tblSchema)
        End If
    End Sub

    ''' <summary>
    ''' Going through the Schema property rather than BaseSchema ensures the schema is built before
    ''' the query is created.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_PlanificacaoCurso")> _
    Public Property Pk_PlanificacaoCurso() As Integer
        Get
            ' The key column is not nullable, so it is read as a plain Integer with no HasValue
            ' companion.
            Return GetColumnValue(Of Integer)(Columns.Pk_PlanificacaoCurso)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_PlanificacaoCurso, value)
        End Set
    End Property

    <XmlAttribute("Fk_Turma1")> _
    Public Property Fk_Turma1() As Int32
        Get
            ' A stored null is returned as 0, so a real 0 and a missing value look the same here.
            ' Callers who must tell them apart read Fk_Turma1HasValue.
            Dim columnValue As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_Turma1)
            Return If(columnValue IsNot Nothing, columnValue, 0)
        End Get
        Set(ByVal value As Int32)
            SetColumnValue(Columns.Fk_Turma1, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma1HasValue() As Boolean
        Get
            ' True only when the column holds a non-null value. It is excluded from XML through
            ' XmlIgnore so that only the value property is serialized.
            Return GetColumnValue(Of Int32?)(Columns.Fk_Turma1) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' Setting False stores a null. Setting True stores 0 only when the column is currently
            ' null, and otherwise keeps the existing value: for example, with a stored 7, True
            ' leaves 7, and with a stored null, True gives 0.
            Dim wrapperValue As Nullable(Of Int32) = GetColumnValue(Of Int32?)(Columns.Fk_Turma1)
            If Not _create Then
                SetColumnValue(Columns.Fk_Turma1, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
                SetColumnValue(Columns.Fk_Turma1, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma2")> _
    Public Property Fk_Turma2() As Int32
        Get
            ' Same null-to-0 mapping as Fk_Turma1. Use Fk_Turma2HasValue to detect a stored null.
            Dim columnValue As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_Turma2)
            Return If(columnValue IsNot Nothing, columnValue, 0)
        End Get
        Set(ByVal value As Int32)
            SetColumnValue(Columns.Fk_Turma2, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma2HasValue() As Boolean
        Get
            Return GetColumnValue(Of Int32?)(Columns.Fk_Turma2) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' Same rules as Fk_Turma1HasValue: False clears the column to null, and True fills in
            ' 0 only if it is null.
            Dim wrapperValue As Nullable(Of Int32) = GetColumnValue(Of Int32?)(Columns.Fk_Turma2)
            If Not _create Then
                SetColumnValue(Columns.Fk_Turma2, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
                SetColumnValue(Columns.Fk_Turma2, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Turma3")> _
    Public Property Fk_Turma3() As Int32
        Get
            ' Same null-to-0 mapping as Fk_Turma1. Use Fk_Turma3HasValue to detect a stored null.
            Dim columnValue As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_Turma3)
            Return If(columnValue IsNot Nothing, columnValue, 0)
        End Get
        Set(ByVal value As Int32)
            SetColumnValue(Columns.Fk_Turma3, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_Turma3HasValue() As Boolean
        Get
            Return GetColumnValue(Of Int32?)(Columns.Fk_Turma3) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' Same rules as Fk_Turma1HasValue: False clears the column to null, and True fills in
            ' 0 only if it is null.
            Dim wrapperValue As Nullable(Of Int32) = GetColumnValue(Of Int32?)(Columns.Fk_Turma3)
            If Not _create Then
                SetColumnValue(Columns.Fk_Turma3, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
                SetColumnValue(Columns.Fk_Turma3, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NomePlanificacao")> _
    Public Property NomePlanificacao() As String
        Get
            ' Returns the stored string as is, which may be Nothing because the column is
            ' nullable.
            Return GetColumnValue(Of String)(Columns.NomePlanificacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomePlanificacao, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' A null column comes back as the year-1900 date built here, so callers comparing
            ' dates should check CreatedOnHasValue first.
            Dim dt = GetColumnValue(Of Date?)(Columns.CreatedOn)
            Return If(dt IsNot Nothing, dt, New DateTime(1900, 1, 1))
        End Get
        Set(_createdOn As DateTime)
            SetColumnValue(Columns.CreatedOn, _createdOn)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Date?)(Columns.CreatedOn) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' False clears the column to null. True on a null column stores the same year-1900
            ' date that the getter uses as its fallback, and an existing date is kept.
            Dim wrapperValue As Nullable(Of Date) = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If Not _create Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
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
            ' Same year-1900 fallback for a null ModifiedOn as in CreatedOn.
            Dim dt = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            Return If(dt IsNot Nothing, dt, New DateTime(1900, 1, 1))
        End Get
        Set(_modifiedOn As DateTime)
            SetColumnValue(Columns.ModifiedOn, _modifiedOn)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Date?)(Columns.ModifiedOn) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' Same rules as CreatedOnHasValue, applied to ModifiedOn.
            Dim wrapperValue As Nullable(Of Date) = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If Not _create Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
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

    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
        Get
            ' Same year-1900 fallback for a null DeletedOn, so only DeletedOnHasValue shows
            ' whether a deletion time is actually stored.
            Dim dt = GetColumnValue(Of Date?)(Columns.DeletedOn)
            Return If(dt IsNot Nothing, dt, New DateTime(1900, 1, 1))
        End Get
        Set(_deletedOn As DateTime)
            SetColumnValue(Columns.DeletedOn, _deletedOn)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Date?)(Columns.DeletedOn) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' Same rules as CreatedOnHasValue, applied to DeletedOn.
            Dim wrapperValue As Nullable(Of Date) = GetColumnValue(Of Date?)(Columns.DeletedOn)
            If Not _create Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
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

    <XmlAttribute("UltimaPlanificacaoAplicada")> _
    Public Property UltimaPlanificacaoAplicada() As Boolean
        Get
            ' A null stored value is returned as False, which cannot be told apart from a stored
            ' False without UltimaPlanificacaoAplicadaHasValue.
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.UltimaPlanificacaoAplicada)
            Return If(columnValue IsNot Nothing, columnValue, False)
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.UltimaPlanificacaoAplicada, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property UltimaPlanificacaoAplicadaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Boolean?)(Columns.UltimaPlanificacaoAplicada) IsNot Nothing
        End Get
        Set(_create As Boolean)
            ' False clears the column to null. True stores False only when the column is null, and
            ' otherwise keeps the current value.
            Dim wrapperValue As Nullable(Of Boolean) = GetColumnValue(Of Boolean?)(Columns.UltimaPlanificacaoAplicada)
            If Not _create Then
                SetColumnValue(Columns.UltimaPlanificacaoAplicada, Nothing)
            ElseIf _create And wrapperValue Is Nothing Then
                SetColumnValue(Columns.UltimaPlanificacaoAplicada, False)
            End If
        End Set
    End Property

#End Region

#Region "Inserts and Updates"

    ''' <summary>
    ''' Every argument is non-nullable, so each nullable column is written with a concrete value:
    ''' the FK_Turma columns get whatever integer is passed, and the date columns get the DateTime
    ''' passed, never null. The key is left for the database to assign.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Turma1 As Int32, ByVal varFk_Turma2 As Int32, ByVal varFk_Turma3 As Int32, ByVal varNomePlanificacao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varUltimaPlanificacaoAplicada As Boolean)
        Dim item As New PlanificacaoCurso()

        item.Fk_Turma1 = varFk_Turma1
        item.Fk_Turma2 = varFk_Turma2
        item.Fk_Turma3 = varFk_Turma3
        item.NomePlanificacao = varNomePlanificacao
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        item.UltimaPlanificacaoAplicada = varUltimaPlanificacaoAplicada

        ' In a web request the user name comes from the HTTP context. Elsewhere it comes from the
        ' thread's current principal, and either way it is passed to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh, unloaded instance and sets every column, including the key, from the
    ''' arguments. The whole row identified by varPk_PlanificacaoCurso is therefore written with
    ''' these values, and none of the existing ones are kept.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_PlanificacaoCurso As Integer, ByVal varFk_Turma1 As Int32, ByVal varFk_Turma2 As Int32, ByVal varFk_Turma3 As Int32, ByVal varNomePlanificacao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varUltimaPlanificacaoAplicada As Boolean)
        Dim item As New PlanificacaoCurso()

        item.Pk_PlanificacaoCurso = varPk_PlanificacaoCurso
        item.Fk_Turma1 = varFk_Turma1
        item.Fk_Turma2 = varFk_Turma2
        item.Fk_Turma3 = varFk_Turma3
        item.NomePlanificacao = varNomePlanificacao
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        item.UltimaPlanificacaoAplicada = varUltimaPlanificacaoAplicada
        ' Without clearing IsNew, which the parameterless constructor set through MarkNew, Save
        ' would try to insert a new row instead of updating the row with this key.
        item.IsNew = False

        ' Same choice of user name as in Insert: the web context when present, and the thread
        ' principal otherwise.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_PlanificacaoCursoColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is valid only because PK_PlanificacaoCurso is the first column added in
            ' GetTableSchema. Each accessor below likewise depends on that add order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma1Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma2Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Turma3Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NomePlanificacaoColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property UltimaPlanificacaoAplicadaColumn() As TableSchema.TableColumn
        Get
            ' Index 11 is UltimaPlanificacaoAplicada, the last of the twelve columns added in
            ' GetTableSchema.
            Return Schema.Columns(11)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings for use by the properties and by callers
    ''' building queries.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field meets
        ''' that requirement. It holds no data.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' These strings must match the ColumnName values in GetTableSchema exactly ("PK_", "FK_"),
        ''' even where the property names use a different case ("Pk_", "Fk_").
        ''' </summary>
        Public Shared Pk_PlanificacaoCurso As String = "PK_PlanificacaoCurso"
        Public Shared Fk_Turma1 As String = "FK_Turma1"
        Public Shared Fk_Turma2 As String = "FK_Turma2"
        Public Shared Fk_Turma3 As String = "FK_Turma3"
        Public Shared NomePlanificacao As String = "NomePlanificacao"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
        Public Shared UltimaPlanificacaoAplicada As String = "UltimaPlanificacaoAplicada"
    End Structure

#End Region

End Class
End Namespace
