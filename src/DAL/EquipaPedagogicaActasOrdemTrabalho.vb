' Maps the M_EquipaPedagogicaActasOrdemTrabalhos table in schema dbo to a SubSonic active record
' and a matching list type. The record's constructors first build a shared table schema, which is
' registered with the SubSonicProvider, and then either apply defaults or load a row. Every
' property reads and writes its column by the name held in the Columns structure. Nullable integer
' and date columns appear as plain values with substitutes for null, plus HasValue flags. The
' shared Insert and Update helpers fill a fresh record and save it under the current web or thread
' user's name, and the collection can prune itself in memory by equality conditions.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web


Namespace DAL
''' <summary>
''' Strongly-typed collection for the EquipaPedagogicaActasOrdemTrabalho class.
''' </summary>
<Serializable()> _
Public Class EquipaPedagogicaActasOrdemTrabalhoCollection
    Inherits ActiveList(Of EquipaPedagogicaActasOrdemTrabalho, EquipaPedagogicaActasOrdemTrabalhoCollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Removes every item that fails any Equals condition in wheres and returns this same list, so
    ''' callers see the pruned result through either reference; conditions with any other comparison
    ''' never remove an item.
    ''' </summary>
    Public Function Filter() As EquipaPedagogicaActasOrdemTrabalhoCollection
        ' Walks from the last index down so a removal only shifts items already visited; with five
        ' items, removing index 4 leaves indices 0 to 3 where the loop still expects them.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquipaPedagogicaActasOrdemTrabalho = Me(i)
            For Each where As Where In wheres

                Dim remove As Boolean = False
                ' The property is looked up by the text of where.ColumnName, ignoring case, so
                ' the condition must name a property of this class.
                Dim p As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case Comparison.Equals
                            ' value.Equals follows the boxed property type's rule, so an Integer
                            ' property compared with a Long parameter holding the same number
                            ' counts as unequal and the item is removed.
                            If Not value.Equals(where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If


                ' Leaving the inner loop after a removal stops the remaining conditions from
                ' acting on an item that is no longer in the list.
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If

            Next
        Next
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the M_EquipaPedagogicaActasOrdemTrabalhos table.
''' </summary>
<Serializable()> _
Public Class EquipaPedagogicaActasOrdemTrabalho
    Inherits ActiveRecord(Of EquipaPedagogicaActasOrdemTrabalho)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a blank record: the schema first, so column access can resolve, then the class
    ''' defaults, then the new flag so that saving inserts a row.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Passing True takes column defaults from the database through ForceDefaults instead of
    ''' SetDefaults; passing False applies neither kind of default.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID; defaults are applied before the load.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching a named column against a value, for example Columns.CreatedBy with a user
    ''' name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this before touching any column; it only delegates to the schema
    ''' build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first shared access, so the column accessors and CreateQuery work
    ''' before any record has been constructed.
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
        ' Skips the build when the base class reports the schema already initialized, so repeated
        ' construction reuses BaseSchema.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_EquipaPedagogicaActasOrdemTrabalhos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            ' Columns are added in a fixed order that the column accessors below read by index, so
            ' inserting or reordering an Add here changes what Columns(0) to Columns(6) return.
            Dim colvarPkEquipaPedagogicaActasOrdemTrabalhos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.ColumnName = "PK_EquipaPedagogicaActasOrdemTrabalhos"
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.DataType = DbType.Int32
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.MaxLength = 0
            ' The key is generated by the database, which is why Insert never sets it.
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.AutoIncrement = True
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.IsNullable = False
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.IsPrimaryKey = True
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.IsForeignKey = False
            colvarPkEquipaPedagogicaActasOrdemTrabalhos.IsReadOnly = False
            schema.Columns.Add(colvarPkEquipaPedagogicaActasOrdemTrabalhos)
            Dim colvarFkEquipaPedagogicaActas As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkEquipaPedagogicaActas.ColumnName = "FK_EquipaPedagogicaActas"
            colvarFkEquipaPedagogicaActas.DataType = DbType.Int32
            colvarFkEquipaPedagogicaActas.MaxLength = 0
            colvarFkEquipaPedagogicaActas.AutoIncrement = False
            colvarFkEquipaPedagogicaActas.IsNullable = True
            colvarFkEquipaPedagogicaActas.IsPrimaryKey = False
            colvarFkEquipaPedagogicaActas.IsForeignKey = False
            colvarFkEquipaPedagogicaActas.IsReadOnly = False
            schema.Columns.Add(colvarFkEquipaPedagogicaActas)
            Dim colvarOrdemTrabalhos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOrdemTrabalhos.ColumnName = "OrdemTrabalhos"
            colvarOrdemTrabalhos.DataType = DbType.AnsiString
            ' OrdemTrabalhos is a non-Unicode string capped at 8000 characters; CreatedBy and
            ' ModifiedBy are capped at 50.
            colvarOrdemTrabalhos.MaxLength = 8000
            colvarOrdemTrabalhos.AutoIncrement = False
            colvarOrdemTrabalhos.IsNullable = True
            colvarOrdemTrabalhos.IsPrimaryKey = False
            colvarOrdemTrabalhos.IsForeignKey = False
            colvarOrdemTrabalhos.IsReadOnly = False
            schema.Columns.Add(colvarOrdemTrabalhos)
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
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)
            ' Registering the schema under the table name lets queries that go through the
            ' provider by that name resolve these columns.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaActasOrdemTrabalhos", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a SubSonic query over this table, built from the schema that is initialized on
    ''' demand.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    ''' <summary>
    ''' XmlAttribute makes each column property serialize as an attribute of the record's element,
    ''' while the HasValue flags are excluded.
    ''' </summary>
    <XmlAttribute("Pk_EquipaPedagogicaActasOrdemTrabalhos")> _
    Public Property [Pk_EquipaPedagogicaActasOrdemTrabalhos] As Integer
        Get
            ' Values are keyed by the strings in Columns, which must match the schema's ColumnName
            ' exactly, for example "PK_EquipaPedagogicaActasOrdemTrabalhos".
            Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaActasOrdemTrabalhos)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquipaPedagogicaActasOrdemTrabalhos, value)
        End Set
    End Property
    <XmlAttribute("Fk_EquipaPedagogicaActas")> _
    Public Property [Fk_EquipaPedagogicaActas] As Integer
        Get
            ' When the column is null, the Integer getter returns 0, because Nothing converts to
            ' the type's default; Fk_EquipaPedagogicaActasHasValue tells a stored 0 apart from
            ' null.
            Dim temp = GetColumnValue(Of system.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_EquipaPedagogicaActas, value)
        End Set
    End Property
    ''' Checks to see if  Fk_EquipaPedagogicaActas has a value (for nullable columns)
    <XmlIgnore()> _
    Public Property [Fk_EquipaPedagogicaActasHasValue] As Boolean
        Get
            Return GetColumnValue(Of system.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of system.Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaActas)
            ' False stores null; True writes 0 only when the column is null, so an existing value
            ' such as 7 is kept.
            If Not value Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaActas, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaActas, 0)
            End If
        End Set
    End Property
    <XmlAttribute("OrdemTrabalhos")> _
    Public Property [OrdemTrabalhos] As String
        Get
            Return GetColumnValue(Of String)(Columns.OrdemTrabalhos)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.OrdemTrabalhos, value)
        End Set
    End Property
    <XmlAttribute("CreatedOn")> _
    Public Property [CreatedOn] As DateTime
        Get
            Dim temp = GetColumnValue(Of system.Nullable(Of DateTime))(Columns.CreatedOn)
            If temp.HasValue Then
                Return temp.Value
            Else
                ' A null date reads as 1 January 1900; check CreatedOnHasValue to tell it apart
                ' from a stored date.
                Return New DateTime(1900, 1, 1)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ''' Checks to see if  CreatedOn has a value (for nullable columns)
    <XmlIgnore()> _
    Public Property [CreatedOnHasValue] As Boolean
        Get
            Return GetColumnValue(Of system.Nullable(Of DateTime))(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of system.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
                ' Setting the flag to True on a null column stores 1 January 1900, the same value
                ' the getter substitutes, and an existing date stays unchanged.
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("CreatedBy")> _
    Public Property [CreatedBy] As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
    <XmlAttribute("ModifiedOn")> _
    Public Property [ModifiedOn] As DateTime
        Get
            ' Same null handling as CreatedOn: a null column reads as 1 January 1900.
            Dim temp = GetColumnValue(Of system.Nullable(Of DateTime))(Columns.ModifiedOn)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return New DateTime(1900, 1, 1)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ''' Checks to see if  ModifiedOn has a value (for nullable columns)
    <XmlIgnore()> _
    Public Property [ModifiedOnHasValue] As Boolean
        Get
            Return GetColumnValue(Of system.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of system.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not temp.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("ModifiedBy")> _
    Public Property [ModifiedBy] As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property
    ''' <summary>
    ''' Creates and saves a new row from the arguments; the key is left for the database to
    ''' generate.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varOrdemTrabalhos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EquipaPedagogicaActasOrdemTrabalho()
        item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
        item.OrdemTrabalhos = varOrdemTrabalhos
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Inside a web request the saving user is the request's identity name; otherwise the
        ' current thread principal's name is used.
        If (HttpContext.Current IsNot Nothing) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes every column of the row with the given key from the arguments, so a column that
    ''' should not change must be passed its current value.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EquipaPedagogicaActasOrdemTrabalhos As Integer, ByVal varFk_EquipaPedagogicaActas As Integer, ByVal varOrdemTrabalhos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EquipaPedagogicaActasOrdemTrabalho()
        item.Pk_EquipaPedagogicaActasOrdemTrabalhos = varPk_EquipaPedagogicaActasOrdemTrabalhos
        item.Fk_EquipaPedagogicaActas = varFk_EquipaPedagogicaActas
        item.OrdemTrabalhos = varOrdemTrabalhos
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Clearing the new flag that the constructor set makes Save issue an update against the
        ' key instead of an insert.
        item.IsNew = False
        If (HttpContext.Current IsNot Nothing) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Each accessor returns a column by its position in the schema, matching the Add order in
    ''' GetTableSchema: 0 is the key, 1 FK_EquipaPedagogicaActas, 2 OrdemTrabalhos, and so on up to
    ''' 6 for ModifiedBy.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EquipaPedagogicaActasOrdemTrabalhosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EquipaPedagogicaActasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property OrdemTrabalhosColumn() As TableSchema.TableColumn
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

    Public Structure Columns
        ''' <summary>
        ''' These are the database column names used as keys by GetColumnValue and SetColumnValue;
        ''' Filter's case-insensitive lookup also matches "PK_EquipaPedagogicaActasOrdemTrabalhos"
        ''' to the Pk_ property.
        ''' </summary>
        Public Shared Pk_EquipaPedagogicaActasOrdemTrabalhos As String = "PK_EquipaPedagogicaActasOrdemTrabalhos"
        Public Shared Fk_EquipaPedagogicaActas As String = "FK_EquipaPedagogicaActas"
        Public Shared OrdemTrabalhos As String = "OrdemTrabalhos"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        ''' <summary>
        ''' A Visual Basic structure needs at least one instance member, and shared fields do not
        ''' count, so this field lets the structure compile.
        ''' </summary>
        Dim x As Int32
    End Structure

#End Region


End Class
End Namespace
