' Maps one row of the M_EquipaPedagogicaActasTurmas table to a SubSonic ActiveRecord: a row id,
' two nullable integer keys, and nullable audit dates and names. The table schema is built once,
' on first need, stored as the shared base schema and registered with the SubSonicProvider so
' queries can find it. The constructors, Schema, CreateQuery and the column accessors all go
' through that step. Typed properties read and write the record's column values by the names in
' Columns, turning null into 0 or 1 January 1900, and HasValue companions tell null apart. Shared
' Insert and Update fill a fresh record and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "Table Struct"
<Serializable()> _
Public Class EquipaPedagogicaActasTurma
    Inherits ActiveRecord(Of EquipaPedagogicaActasTurma)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Starts a record for a new row: schema first, then the class defaults, then marked new so a
    ''' save inserts it.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        Me.MarkNew()
    End Sub
    ''' <summary>
    ''' Unlike the parameterless constructor, this one never runs SetDefaults; when
    ''' useDatabaseDefaults is False the record gets no defaults at all, and when True ForceDefaults
    ''' is used instead.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        Me.MarkNew()

    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Sets up the schema, then the defaults, then loads the row whose primary key equals keyID;
    ''' the load runs last so defaults cannot replace the loaded values.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Same order as the key constructor, but loads by matching columnName to columnValue, where
    ''' columnName is expected to be one of the names in Columns.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Constructors and the Schema getter share this one entry point into GetTableSchema.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' The first read builds the schema, so shared members can use Schema without any record having
    ''' been constructed.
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
        ' Keeps the schema built only once; every later call, including each constructor's
        ' SetSQLProps, returns here.
        If IsSchemaInitialized Then Return

        ' The table is bound to the provider named SubSonicProvider in the dbo schema; the same
        ' provider name is used when the schema is registered below.
        Dim tbl As New TableSchema.Table("M_EquipaPedagogicaActasTurmas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
        tbl.Columns = New TableSchema.TableColumnCollection()
        tbl.SchemaName = "dbo"
        '--- Columns
        Dim colvarPk_EquipaPedagogicaActasTurmas As New TableSchema.TableColumn(tbl)
        ' The database assigns the key by auto-increment and it may not be null, which is why
        ' Insert never sets it and only Update passes it.
        colvarPk_EquipaPedagogicaActasTurmas.ColumnName = "PK_EquipaPedagogicaActasTurmas"
        colvarPk_EquipaPedagogicaActasTurmas.DataType = DbType.Int32
        colvarPk_EquipaPedagogicaActasTurmas.MaxLength = 0
        colvarPk_EquipaPedagogicaActasTurmas.AutoIncrement = True
        colvarPk_EquipaPedagogicaActasTurmas.IsNullable = False
        colvarPk_EquipaPedagogicaActasTurmas.IsPrimaryKey = True
        colvarPk_EquipaPedagogicaActasTurmas.IsForeignKey = False
        colvarPk_EquipaPedagogicaActasTurmas.IsReadOnly = False
        tbl.Columns.Add(colvarPk_EquipaPedagogicaActasTurmas)

        Dim colvarFk_EquipaPedagogicaActas As New TableSchema.TableColumn(tbl)
        ' Both FK columns are nullable and marked IsForeignKey False, so the schema itself records
        ' no relation to other tables.
        colvarFk_EquipaPedagogicaActas.ColumnName = "FK_EquipaPedagogicaActas"
        colvarFk_EquipaPedagogicaActas.DataType = DbType.Int32
        colvarFk_EquipaPedagogicaActas.MaxLength = 0
        colvarFk_EquipaPedagogicaActas.AutoIncrement = False
        colvarFk_EquipaPedagogicaActas.IsNullable = True
        colvarFk_EquipaPedagogicaActas.IsPrimaryKey = False
        colvarFk_EquipaPedagogicaActas.IsForeignKey = False
        colvarFk_EquipaPedagogicaActas.IsReadOnly = False
        tbl.Columns.Add(colvarFk_EquipaPedagogicaActas)

        Dim colvarFk_Turma As New TableSchema.TableColumn(tbl)
        colvarFk_Turma.ColumnName = "FK_Turma"
        colvarFk_Turma.DataType = DbType.Int32
        colvarFk_Turma.MaxLength = 0
        colvarFk_Turma.AutoIncrement = False
        colvarFk_Turma.IsNullable = True
        colvarFk_Turma.IsPrimaryKey = False
        colvarFk_Turma.IsForeignKey = False
        colvarFk_Turma.IsReadOnly = False
        tbl.Columns.Add(colvarFk_Turma)

        Dim colvarCreatedOn As New TableSchema.TableColumn(tbl)
        ' The three date audit columns are nullable DateTime with no length limit; their
        ' properties map null to a fixed date.
        colvarCreatedOn.ColumnName = "CreatedOn"
        colvarCreatedOn.DataType = DbType.DateTime
        colvarCreatedOn.MaxLength = 0
        colvarCreatedOn.AutoIncrement = False
        colvarCreatedOn.IsNullable = True
        colvarCreatedOn.IsPrimaryKey = False
        colvarCreatedOn.IsForeignKey = False
        colvarCreatedOn.IsReadOnly = False
        tbl.Columns.Add(colvarCreatedOn)

        Dim colvarCreatedBy As New TableSchema.TableColumn(tbl)
        ' Audit names are non-Unicode strings of up to 250 characters; CreatedBy, ModifiedBy and
        ' DeletedBy share this shape.
        colvarCreatedBy.ColumnName = "CreatedBy"
        colvarCreatedBy.DataType = DbType.AnsiString
        colvarCreatedBy.MaxLength = 250
        colvarCreatedBy.AutoIncrement = False
        colvarCreatedBy.IsNullable = True
        colvarCreatedBy.IsPrimaryKey = False
        colvarCreatedBy.IsForeignKey = False
        colvarCreatedBy.IsReadOnly = False
        tbl.Columns.Add(colvarCreatedBy)

        Dim colvarModifiedOn As New TableSchema.TableColumn(tbl)
        colvarModifiedOn.ColumnName = "ModifiedOn"
        colvarModifiedOn.DataType = DbType.DateTime
        colvarModifiedOn.MaxLength = 0
        colvarModifiedOn.AutoIncrement = False
        colvarModifiedOn.IsNullable = True
        colvarModifiedOn.IsPrimaryKey = False
        colvarModifiedOn.IsForeignKey = False
        colvarModifiedOn.IsReadOnly = False
        tbl.Columns.Add(colvarModifiedOn)

        Dim colvarModifiedBy As New TableSchema.TableColumn(tbl)
        colvarModifiedBy.ColumnName = "ModifiedBy"
        colvarModifiedBy.DataType = DbType.AnsiString
        colvarModifiedBy.MaxLength = 250
        colvarModifiedBy.AutoIncrement = False
        colvarModifiedBy.IsNullable = True
        colvarModifiedBy.IsPrimaryKey = False
        colvarModifiedBy.IsForeignKey = False
        colvarModifiedBy.IsReadOnly = False
        tbl.Columns.Add(colvarModifiedBy)

        Dim colvarDeletedOn As New TableSchema.TableColumn(tbl)
        colvarDeletedOn.ColumnName = "DeletedOn"
        colvarDeletedOn.DataType = DbType.DateTime
        colvarDeletedOn.MaxLength = 0
        colvarDeletedOn.AutoIncrement = False
        colvarDeletedOn.IsNullable = True
        colvarDeletedOn.IsPrimaryKey = False
        colvarDeletedOn.IsForeignKey = False
        colvarDeletedOn.IsReadOnly = False
        tbl.Columns.Add(colvarDeletedOn)

        Dim colvarDeletedBy As New TableSchema.TableColumn(tbl)
        colvarDeletedBy.ColumnName = "DeletedBy"
        colvarDeletedBy.DataType = DbType.AnsiString
        colvarDeletedBy.MaxLength = 250
        colvarDeletedBy.AutoIncrement = False
        colvarDeletedBy.IsNullable = True
        colvarDeletedBy.IsPrimaryKey = False
        colvarDeletedBy.IsForeignKey = False
        colvarDeletedBy.IsReadOnly = False
        tbl.Columns.Add(colvarDeletedBy)

        ' BaseSchema is set before the provider registration, and it is what the Schema property
        ' checks to decide whether to build.
        BaseSchema = tbl
        ' add this schema to the provider
        ' so we can query it later
        DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaActasTurmas", tbl)
    End Sub
#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Reading Schema here builds the table schema if no record or accessor has done so yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' The XmlAttribute names match the property names while every HasValue property is XmlIgnore,
    ''' so XML output carries the substituted 0 and 1900 values rather than nulls.
    ''' </summary>
    <XmlAttribute("Pk_EquipaPedagogicaActasTurmas")> _
    Public Property Pk_EquipaPedagogicaActasTurmas() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaActasTurmas)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquipaPedagogicaActasTurmas, value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 0, so 0 from this getter can mean either null or a stored zero;
    ''' Fk_EquipaPedagogicaActasHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("Fk_EquipaPedagogicaActas")> _
    Public Property Fk_EquipaPedagogicaActas() As Integer
        Get
            Dim o As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas)
            If Not o.HasValue Then
                Return 0
            Else
                Return o.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_EquipaPedagogicaActas, value)
        End Set
    End Property


    ''' <summary>
    ''' Setting False writes null; setting True writes 0 only when the column is null and leaves a
    ''' present value alone. For example, null then True gives 0 with HasValue True, while 7 then
    ''' True stays 7.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EquipaPedagogicaActasHasValue() As Boolean
        Get
            Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas) Is Nothing)
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first only to decide whether True needs to fill in 0.
            Dim val As Nullable(Of Integer) = Nothing
            val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas)
            If Not value Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaActas, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaActas, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-0 mapping as Fk_EquipaPedagogicaActas; check Fk_TurmaHasValue before trusting a
    ''' 0.
    ''' </summary>
    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            Dim o As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            If Not o.HasValue Then
                Return 0
            Else
                Return o.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            Return Not (GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing)
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = Nothing
            val = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            If Not value Then
                SetColumnValue(Columns.Fk_Turma, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_Turma, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null date reads as 1 January 1900, the same value CreatedOnHasValue writes when set True
    ''' on a null column, so the two cases differ only through HasValue.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            Dim o As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
            If Not o.HasValue Then
                Return #1/1/1900#
            Else
                Return o.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property


    ''' <summary>
    ''' Same rule as the foreign-key flags, except that True on a null date writes 1 January 1900
    ''' instead of 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return Not (GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn) Is Nothing)
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = Nothing
            val = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CreatedOn, #1/1/1900#)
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
    ''' ModifiedOn follows the CreatedOn pattern: null reads as 1 January 1900, and
    ''' ModifiedOnHasValue exposes the real state.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As Date
        Get
            Dim o As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
            If Not o.HasValue Then
                Return #1/1/1900#
            Else
                Return o.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return Not (GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn) Is Nothing)
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = Nothing
            val = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.ModifiedOn, #1/1/1900#)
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

    ''' <summary>
    ''' DeletedOn and DeletedOnHasValue follow the CreatedOn pattern; nothing in this class decides
    ''' whether a row counts as deleted.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As Date
        Get
            Dim o As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn)
            If Not o.HasValue Then
                Return #1/1/1900#
            Else
                Return o.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            Return Not (GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn) Is Nothing)
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = Nothing
            val = GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.DeletedOn, #1/1/1900#)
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

#Region "Inline Queries"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Creates and saves a new row in one call. Because the parameters are plain Integer and Date,
    ''' this path never leaves the key or date columns null, and the primary key is left to the
    ''' database.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varFk_Turma As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
        Dim item As New EquipaPedagogicaActasTurma()
        item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
        item.Fk_Turma = varFk_Turma
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' The save is attributed to the web request's user when there is an HttpContext, and
        ' otherwise to the thread's current principal, so this also works outside ASP.NET.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds a record from scratch rather than loading one, so every column of the row identified
    ''' by varPk_EquipaPedagogicaActasTurmas is set from the arguments, the Created values included.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EquipaPedagogicaActasTurmas As Integer, ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varFk_Turma As Integer, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
        Dim item As New EquipaPedagogicaActasTurma()
        item.Pk_EquipaPedagogicaActasTurmas = varPk_EquipaPedagogicaActasTurmas
        item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
        item.Fk_Turma = varFk_Turma
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' Without this, the record would still be marked new from its constructor, and Save would
        ' insert instead of updating the existing key.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' These ordinals rely on the order in which GetTableSchema adds the columns; reordering or
    ''' inserting a column there shifts every index below.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EquipaPedagogicaActasTurmasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EquipaPedagogicaActasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property



#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column names as shared strings, identical to the ColumnName values in the schema; the
    ''' properties pass these to GetColumnValue and SetColumnValue.
    ''' </summary>
    Public Structure Columns
        Public Shared Pk_EquipaPedagogicaActasTurmas As String = "PK_EquipaPedagogicaActasTurmas"
        Public Shared Fk_EquipaPedagogicaActas As String = "FK_EquipaPedagogicaActas"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and this field is
        ''' that member; the names above are shared.
        ''' </summary>
        Dim x As Integer
    End Structure

#End Region
End Class
#End Region
End Namespace
