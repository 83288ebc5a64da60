' Maps the D_AnoLectivoTempoLectivo table onto an ActiveRecord class and a matching list class.
' Each row holds a Tempo number, HoraInicio and HoraTermo text, and audit columns. The schema is
' built once in GetTableSchema, registered with the SubSonicProvider data service and reached
' through Schema; every constructor builds it before touching any column value. Properties read
' and write values by the names in the Columns structure, while the *Column accessors fetch schema
' columns by position, so both depend on what GetTableSchema defines. The collection adds an
' in-memory Filter that prunes loaded items against its stored where clauses.
Imports System.Reflection
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL

''' <summary>
''' Strongly-typed collection for the AnoLectivoTempoLectivo class.
''' </summary>
<Serializable()> _
Public Class AnoLectivoTempoLectivoCollection
    Inherits ActiveList(Of AnoLectivoTempoLectivo, AnoLectivoTempoLectivoCollection)
    ''' <summary>
    ''' Parameterless constructor; the list starts empty and is filled by the ActiveList base.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Applies the collection's where clauses to items already in memory instead of querying again.
    ''' It removes failing items from this same list and returns it, so calls can be chained. Only
    ''' Equals comparisons are tested; an item is never removed for any other comparison type. For
    ''' example, with one where of FK_AnoLectivo = 3 and items whose Fk_AnoLectivo values are 3 and
    ''' 5, only the item with 5 is removed.
    ''' </summary>
    Public Function Filter() As AnoLectivoTempoLectivoCollection
        ' Walks from the end so that removing item i does not shift the items still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As AnoLectivoTempoLectivo = Me(i)
            For Each wh As Where In Me.wheres
                Dim compareFailed As Boolean = False
                ' IgnoreCase lets a column name such as FK_AnoLectivo find the property
                ' Fk_AnoLectivo.
                Dim foundMember As PropertyInfo = item.GetType().GetProperty(wh.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
                If foundMember.CanRead Then
                    Dim propValue As Object = foundMember.GetValue(item, Nothing)
                    Select Case wh.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals also compares the boxed types, so a where value of
                            ' Long 3 does not match an Integer property holding 3.
                            If Not Object.Equals(propValue, wh.ParameterValue) Then
                                compareFailed = True
                            End If
                    End Select
                End If
                If compareFailed Then
                    ' One failed condition is enough to drop the item; Exit For stops checking the
                    ' rest of the wheres against an item that is already gone.
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
''' <summary>
''' This is an ActiveRecord class which wraps the D_AnoLectivoTempoLectivo table.
''' </summary>
<Serializable()> _
Public Class AnoLectivoTempoLectivo
    Inherits ActiveRecord(Of AnoLectivoTempoLectivo)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a new record in three steps: ensure the schema exists, apply default values, then
    ''' mark the record new so Save inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this skips SetDefaults. It applies ForceDefaults only
    ''' when asked and otherwise leaves the columns unset.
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
    ''' Defaults are applied first, then the row with this primary key is loaded over them.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any single column and value rather than by the key.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Entry point used by the constructors and by Schema; the real work and its run-once guard are
    ''' in GetTableSchema.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on demand, so shared callers such as CreateQuery work before any instance
    ''' exists.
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
    ''' Runs only until IsSchemaInitialized reports true. The order of the Columns.Add calls fixes
    ''' the indices 0 through 8 that the *Column accessors read. Renaming a ColumnName here also
    ''' requires changing the matching string in the Columns structure.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_AnoLectivoTempoLectivo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkAnoLectivoTempoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkAnoLectivoTempoLectivo.ColumnName = "PK_AnoLectivoTempoLectivo"
            colvarPkAnoLectivoTempoLectivo.DataType = DbType.Int32
            colvarPkAnoLectivoTempoLectivo.MaxLength = 0
            ' The database generates this key on insert, so new records do not need
            ' Pk_AnoLectivoTempoLectivo set.
            colvarPkAnoLectivoTempoLectivo.AutoIncrement = True
            colvarPkAnoLectivoTempoLectivo.IsNullable = False
            colvarPkAnoLectivoTempoLectivo.IsPrimaryKey = True
            colvarPkAnoLectivoTempoLectivo.IsForeignKey = False
            colvarPkAnoLectivoTempoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarPkAnoLectivoTempoLectivo)

            Dim colvarFkAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkAnoLectivo.ColumnName = "FK_AnoLectivo"
            colvarFkAnoLectivo.DataType = DbType.Int32
            colvarFkAnoLectivo.MaxLength = 0
            colvarFkAnoLectivo.AutoIncrement = False
            ' Nullable in the table; the matching property reports null as 0, and
            ' Fk_AnoLectivoHasValue tells the two apart.
            colvarFkAnoLectivo.IsNullable = True
            colvarFkAnoLectivo.IsPrimaryKey = False
            colvarFkAnoLectivo.IsForeignKey = False
            colvarFkAnoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarFkAnoLectivo)

            Dim colvarTempo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTempo.ColumnName = "Tempo"
            colvarTempo.DataType = DbType.Int32
            colvarTempo.MaxLength = 0
            colvarTempo.AutoIncrement = False
            colvarTempo.IsNullable = True
            colvarTempo.IsPrimaryKey = False
            colvarTempo.IsForeignKey = False
            colvarTempo.IsReadOnly = False
            schema.Columns.Add(colvarTempo)

            Dim colvarHoraInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraInicio.ColumnName = "HoraInicio"
            colvarHoraInicio.DataType = DbType.AnsiString
            ' HoraInicio is stored as non-Unicode text of at most 50 characters rather than as a
            ' time type. HoraTermo below follows the same rule.
            colvarHoraInicio.MaxLength = 50
            colvarHoraInicio.AutoIncrement = False
            colvarHoraInicio.IsNullable = True
            colvarHoraInicio.IsPrimaryKey = False
            colvarHoraInicio.IsForeignKey = False
            colvarHoraInicio.IsReadOnly = False
            schema.Columns.Add(colvarHoraInicio)

            Dim colvarHoraTermo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHoraTermo.ColumnName = "HoraTermo"
            colvarHoraTermo.DataType = DbType.AnsiString
            colvarHoraTermo.MaxLength = 50
            colvarHoraTermo.AutoIncrement = False
            colvarHoraTermo.IsNullable = True
            colvarHoraTermo.IsPrimaryKey = False
            colvarHoraTermo.IsForeignKey = False
            colvarHoraTermo.IsReadOnly = False
            schema.Columns.Add(colvarHoraTermo)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 100
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 100
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            ' BaseSchema is assigned before the schema is registered. Queries against the table
            ' name then resolve to this same schema object.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_AnoLectivoTempoLectivo", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query over this table's schema. Building the schema on first use is left to
    ''' Schema.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    <XmlAttribute("Pk_AnoLectivoTempoLectivo")> _
    Public Property Pk_AnoLectivoTempoLectivo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_AnoLectivoTempoLectivo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_AnoLectivoTempoLectivo, value)
        End Set
    End Property

    <XmlAttribute("Fk_AnoLectivo")> _
    Public Property Fk_AnoLectivo() As Integer
        Get
            ' The column can be null, so it is read as Integer?.
            Dim varFk_AnoLectivo As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_AnoLectivo)
            If Not varFk_AnoLectivo.HasValue Then
                ' In a function that returns Integer, Nothing becomes 0, so a null column reads as
                ' 0.
                Return Nothing
            Else
                Return varFk_AnoLectivo.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_AnoLectivo, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports and controls whether Fk_AnoLectivo is null. Setting False stores null. Setting True
    ''' stores 0 only if the column is currently null; an existing value such as 7 is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AnoLectivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_AnoLectivo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_AnoLectivo As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_AnoLectivo)
            If Not value Then
                SetColumnValue(Columns.Fk_AnoLectivo, Nothing)
            ElseIf value And Not varFk_AnoLectivo.HasValue Then
                SetColumnValue(Columns.Fk_AnoLectivo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Tempo")> _
    Public Property Tempo() As Integer
        Get
            Dim varTempo As Integer? = GetColumnValue(Of Integer?)(Columns.Tempo)
            If Not varTempo.HasValue Then
                ' As with Fk_AnoLectivo, a null Tempo reads as 0; use TempoHasValue to tell null
                ' from a stored 0.
                Return Nothing
            Else
                Return varTempo.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Tempo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property TempoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Tempo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False stores null. Setting True writes 0 only when no value is stored yet.
            Dim varTempo As Integer? = GetColumnValue(Of Integer?)(Columns.Tempo)
            If Not value Then
                SetColumnValue(Columns.Tempo, Nothing)
            ElseIf value And Not varTempo.HasValue Then
                SetColumnValue(Columns.Tempo, 0)
            End If
        End Set
    End Property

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

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not varCreatedOn.HasValue Then
                ' A null CreatedOn reads as the same fixed date that CreatedOnHasValue writes when
                ' set to True. Callers can only tell the two cases apart through
                ' CreatedOnHasValue.
                Dim dtDef As New DateTime(1900, 1, 1)
                Return dtDef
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
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True fills a null CreatedOn with that fixed date and leaves any existing
            ' date unchanged.
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not varCreatedOn.HasValue Then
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
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not varModifiedOn.HasValue Then
                ' ModifiedOn follows the same rule as CreatedOn: a null value reads as the fixed
                ' default date.
                Dim dtDef As New DateTime(1900, 1, 1)
                Return dtDef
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
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True fills a null ModifiedOn with the default date and keeps any date
            ' already stored.
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not varModifiedOn.HasValue Then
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

#End Region

    ''' <summary>
    ''' Shared shortcut that builds a new record from every non-key column and saves it, which
    ''' inserts it. The user name handed to Save comes from the web request when present, otherwise
    ''' from the thread's principal.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_AnoLectivo As Integer, ByVal varTempo As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New AnoLectivoTempoLectivo()
        item.Fk_AnoLectivo = varFk_AnoLectivo
        item.Tempo = varTempo
        item.HoraInicio = varHoraInicio
        item.HoraTermo = varHoraTermo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Sets every column, including the key, on a fresh instance and saves it without reading the
    ''' row first. Callers must supply all values, not only those that changed.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_AnoLectivoTempoLectivo As Integer, ByVal varFk_AnoLectivo As Integer, ByVal varTempo As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New AnoLectivoTempoLectivo()
        item.Pk_AnoLectivoTempoLectivo = varPk_AnoLectivoTempoLectivo
        item.Fk_AnoLectivo = varFk_AnoLectivo
        item.Tempo = varTempo
        item.HoraInicio = varHoraInicio
        item.HoraTermo = varHoraTermo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Clearing IsNew after the values are set makes Save treat the record as an existing row
        ' rather than inserting it.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Columns Struct"
    ''' <summary>
    ''' Each accessor returns the schema column at a fixed position. These indices are valid only
    ''' while GetTableSchema keeps adding the columns in the same order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_AnoLectivoTempoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property TempoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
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

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Column-name strings that the properties pass to GetColumnValue and SetColumnValue. Each must
    ''' equal the ColumnName set in GetTableSchema.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        Public Shared Pk_AnoLectivoTempoLectivo As String = "PK_AnoLectivoTempoLectivo"
        Public Shared Fk_AnoLectivo As String = "FK_AnoLectivo"
        Public Shared Tempo As String = "Tempo"
        Public Shared HoraInicio As String = "HoraInicio"
        Public Shared HoraTermo As String = "HoraTermo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region

End Class
End Namespace
