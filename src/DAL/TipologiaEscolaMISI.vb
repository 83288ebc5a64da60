' Maps the dbo.D_TipologiaEscolaMISI table onto an active-record type and pairs it with a typed
' list of such records. The table holds a key, a nullable integer code, a description and four
' creation and modification columns. Constructors build and register the schema once before
' marking the record new or loading it. Nullable columns are exposed as non-nullable properties
' that fall back to a fixed value, each with a HasValue companion that reports or sets null. The
' list's Filter prunes loaded items in memory by its where conditions. The shared Insert and
' Update take the audit column values as arguments and also pass the current web or thread user
' name to Save.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "Collection"
<Serializable()>
Public Class TipologiaEscolaMISICollection
    Inherits SubSonic.ActiveList(Of TipologiaEscolaMISI, TipologiaEscolaMISICollection)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes, in memory, every loaded item that fails one of the Equals conditions in wheres,
    ''' then returns this same list. Conditions using any other comparison leave items in place.
    ''' </summary>
    Public Function Filter() As TipologiaEscolaMISICollection
        Dim i As Integer
        Dim o As TipologiaEscolaMISI
        ' Iterating from the end keeps indexes still to be visited valid as items are removed.
        For i = Me.Count - 1 To 0 Step -1
            o = Me(i)
            For Each w As SubSonic.Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' The property is found by the condition's column name ignoring case, among public
                ' instance properties only.
                Dim pi As System.Reflection.PropertyInfo = o.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(o, Nothing)
                    Select Case w.Comparison
                        Case SubSonic.Comparison.Equals
                            ' The shared Object.Equals treats two Nothing values as equal and
                            ' Nothing against a value as unequal. For example, a null CodigoMISI
                            ' (read as 0 by the property) matches a parameter of 0 but not
                            ' Nothing. A boxed Integer 5 also fails to match a Long 5, so that
                            ' item is removed.
                            If Not Object.Equals(val, w.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(o)
                    ' After a removal the remaining conditions are not checked for that item.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
#End Region

#Region "Table Struct"
<Serializable()>
Public Class TipologiaEscolaMISI
    Inherits SubSonic.ActiveRecord(Of TipologiaEscolaMISI)

#Region ".ctors and Default Settings"

#Region " Design time initialization  "
    ''' <summary>
    ''' Builds the schema, applies the defaults and marks the record new, so a later Save inserts.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
#End Region

    ''' <summary>
    ''' Forces the schema's column defaults only when useDatabaseDefaults is True; otherwise no
    ''' defaults are set before marking new.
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
    ''' Loads the row with this primary key into the instance.
    ''' </summary>
    Public Sub New(ByVal keyID As [Object])
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching columnName, which should be one of the Columns strings, against
    ''' columnValue.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As [Object])
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region " Schema and Query Accessor  "
    ''' <summary>
    ''' The schema Of this table.
    ''' </summary>

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first access if no instance has done so yet.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property


    Private Shared Sub GetTableSchema()
        ' The schema is built once per type; afterwards constructors and Schema reuse BaseSchema.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_TipologiaEscolaMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkTipologiaEscolaMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkTipologiaEscolaMISI.ColumnName = "PK_TipologiaEscolaMISI"
            colvarPkTipologiaEscolaMISI.DataType = DbType.Int32
            colvarPkTipologiaEscolaMISI.MaxLength = 0
            ' The key auto-increments, so Insert leaves it unset and the database supplies it.
            colvarPkTipologiaEscolaMISI.AutoIncrement = True
            colvarPkTipologiaEscolaMISI.IsNullable = False
            colvarPkTipologiaEscolaMISI.IsPrimaryKey = True
            colvarPkTipologiaEscolaMISI.IsForeignKey = False
            colvarPkTipologiaEscolaMISI.IsReadOnly = False
            schema.Columns.Add(colvarPkTipologiaEscolaMISI)

            Dim colvarCodigoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigoMISI.ColumnName = "CodigoMISI"
            colvarCodigoMISI.DataType = DbType.Int32
            colvarCodigoMISI.MaxLength = 0
            colvarCodigoMISI.AutoIncrement = False
            colvarCodigoMISI.IsNullable = True
            colvarCodigoMISI.IsPrimaryKey = False
            colvarCodigoMISI.IsForeignKey = False
            colvarCodigoMISI.IsReadOnly = False
            schema.Columns.Add(colvarCodigoMISI)

            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            colvarDescricao.MaxLength = 255
            colvarDescricao.AutoIncrement = False
            colvarDescricao.IsNullable = True
            colvarDescricao.IsPrimaryKey = False
            colvarDescricao.IsForeignKey = False
            colvarDescricao.IsReadOnly = False
            schema.Columns.Add(colvarDescricao)

            ' The four audit columns are nullable and are only filled from the values a caller
            ' passes. Save's user-name argument does not set them in this class.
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


            ' Registration under "D_TipologiaEscolaMISI" lets the provider resolve this table in
            ' later queries.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_TipologiaEscolaMISI", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Returns a query over this table, building the schema first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region " Props "

    <XmlAttribute("Pk_TipologiaEscolaMISI")>
    Public Property Pk_TipologiaEscolaMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_TipologiaEscolaMISI)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_TipologiaEscolaMISI, value)
        End Set
    End Property


    <XmlAttribute("CodigoMISI")>
    Public Property CodigoMISI() As Integer
        Get
            ' A null code reads as 0, so CodigoMISIHasValue is needed to tell a stored 0 from
            ' null.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoMISI)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.CodigoMISI, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property CodigoMISIHasValue() As Boolean
        Get
            Return Not Me.GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoMISI) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoMISI)
            ' False clears the column to null. True writes 0 only when it is null, so an existing
            ' code is kept.
            If value = False Then
                SetColumnValue(Columns.CodigoMISI, Nothing)
            ElseIf value = True And temp Is Nothing Then
                SetColumnValue(Columns.CodigoMISI, 0)
            End If
        End Set
    End Property


    <XmlAttribute("Descricao")>
    Public Property Descricao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")>
    Public Property CreatedOn() As DateTime
        Get
            ' A null CreatedOn reads as 1 January 1900, so that date cannot be told apart from
            ' null without CreatedOnHasValue.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return New DateTime(1900, 1, 1)
            End If
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return Not Me.GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value = True And temp Is Nothing Then
                ' Writing the same 1900-01-01 fallback on a null column keeps the getter's reading
                ' unchanged. Only CreatedOnHasValue switches from False to True.
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")>
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")>
    Public Property ModifiedOn() As DateTime
        Get
            ' ModifiedOn uses the same 1900-01-01 fallback for null as CreatedOn.
            Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return New DateTime(1900, 1, 1)
            End If
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return Not Me.GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' Mirrors CreatedOnHasValue: False clears to null, and True fills only a null column
            ' with 1900-01-01.
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value = True And temp Is Nothing Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")>
    Public Property ModifiedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Each string is the key under which a column value is stored and must match the ColumnName in
    ''' GetTableSchema.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' headers necessários para seleccionar um nomeado quando o nome coluna tem traços pelo meio
        Dim x As Integer
        Public Shared Pk_TipologiaEscolaMISI As String = "PK_TipologiaEscolaMISI"
        Public Shared CodigoMISI As String = "CodigoMISI"
        Public Shared Descricao As String = "Descricao"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region

#Region " Typed Columns "

#End Region

#Region " Shared Query Methods "


#End Region

#Region " Shared Insert "
    ''' <summary>
    ''' The audit columns are written exactly as given. For example, passing a CreatedOn of
    ''' 1900-01-01 stores that date, which then reads the same as a null.
    ''' </summary>
    Public Shared Sub Insert(varCodigoMISI As Integer, varDescricao As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
        Dim item As New TipologiaEscolaMISI
        item.CodigoMISI = varCodigoMISI
        item.Descricao = varDescricao
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy

        ' Save receives the web request's user name when an HTTP context exists, and otherwise the
        ' current thread principal's name.
        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region " Shared Update "
    Public Shared Sub Update(varPk_TipologiaEscolaMISI As Integer, varCodigoMISI As Integer, varDescricao As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
        Dim item As New TipologiaEscolaMISI
        item.Pk_TipologiaEscolaMISI = varPk_TipologiaEscolaMISI
        item.CodigoMISI = varCodigoMISI
        item.Descricao = varDescricao
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Clearing IsNew makes Save update the row with key varPk_TipologiaEscolaMISI. Every data
        ' column, including CreatedOn and CreatedBy, is set from the arguments.
        item.IsNew = False

        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub
#End Region

#Region "Columns Enum"

#End Region


#Region " Helpers "
    ''' <summary>
    ''' Indexes 0 to 6 follow the order of the Adds in GetTableSchema, so reordering those changes
    ''' what each helper returns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_TipologiaEscolaMISIColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoMISIColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    ''' <summary>
    ''' ModifiedBy is the seventh column added, hence index 6.
    ''' </summary>
    Public Shared ReadOnly Property ModifiedByColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property


#End Region

End Class
#End Region
End Namespace
