' Maps rows of the dbo.D_Averbamento table to SubSonic active records and lists of them. The
' record type builds its table schema once on first use and registers it with the
' "SubSonicProvider" provider. Every constructor, query and column shortcut goes through that
' schema, and the typed properties read and write values by the column names kept in Columns.
' Nullable integer and date columns appear as plain values with substitutes (0 and 1 January
' 1900), each paired with a HasValue flag. The shared Insert and Update build a record from their
' arguments and save it under the current web or thread user name, while the collection's Filter
' prunes loaded items against the list's equality conditions.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region " COLLECTIONS "
<Serializable> _
Public Class AverbamentoCollection
    Inherits ActiveList(Of Averbamento, AverbamentoCollection)

    ''' <summary>
    ''' Prunes the already loaded items in place and returns this same list, so nothing is queried
    ''' again. An item is dropped as soon as one Equals condition fails; conditions with any other
    ''' comparison leave it untouched, and with no conditions every item stays.
    ''' </summary>
    Public Function Filter() As AverbamentoCollection
        ' Walks from the last index down so that removing the current item never shifts positions
        ' still to be visited; with Count 3, indices 2, 1 and 0 are all checked even after index 2
        ' is removed.
        For i As Integer = (Me.Count - 1) To 0 Step -1
            Dim item As Averbamento = Me(i)
            For Each Where As Where In Me.wheres
                Dim remove As Boolean = False
                ' The condition's column name is resolved as a public property name of the item
                ' type, matched without regard to case, with the Averbamento column mapped to AverbamentoX.
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(PropertyNameFor(Where.ColumnName), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    Select Case Where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals compares the boxed values including their type, so a
                            ' condition value of Long 5 does not equal an Integer property holding
                            ' 5, and the item is removed. Because CodigoInterno and the date
                            ' properties return 0 or 1 January 1900 for nulls, a condition on 0
                            ' keeps rows whose CodigoInterno is null, while a condition on Nothing
                            ' removes them.
                            If Not Object.Equals(val, Where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' Stops checking further conditions once the item is gone, so each item is
                    ' removed at most once.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

    ''' <summary>
    ''' The test ignores case, so "AVERBAMENTO" maps as well; every other name is returned unchanged
    ''' and left to the case-insensitive property lookup, so "PK_Averbamento" still finds
    ''' Pk_Averbamento.
    ''' </summary>
    Private Shared Function PropertyNameFor(ByVal columnName As String) As String
        If String.Equals(columnName, Averbamento.Columns.AverbamentoX, StringComparison.OrdinalIgnoreCase) Then
            Return "AverbamentoX"
        End If
        Return columnName
    End Function

End Class
#End Region

#Region " ACTIVE RECORD "
<Serializable> _
Public Class Averbamento
    Inherits ActiveRecord(Of Averbamento)

#Region " CONSTRUCTORS "

    ''' <summary>
    ''' Builds the schema if needed, applies the base class's SetDefaults, then marks the record as
    ''' new.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Skips SetDefaults; with True the base ForceDefaults runs instead, and with False no defaults
    ''' are applied before the record is marked new.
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
    ''' Defaults are applied before the row with this primary key is loaded, so the loaded values
    ''' take their place.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Same order as the key constructor, but the row is found by matching columnName against
    ''' columnValue.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

#Region " SCHEMA & QUERY ACCESSORS "
    ''' <summary>
    ''' Every constructor calls this first, so the schema exists before any column value is read or
    ''' written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first access when BaseSchema is still Nothing, so CreateQuery and the
    ''' column shortcuts work without any constructor having run.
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
        ' The schema is built only once; after that BaseSchema is set and registered with the
        ' provider, and later calls return at once.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("D_Averbamento", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_Averbamento As New TableSchema.TableColumn(schema)
            ' Columns are added in a fixed order, and positions 0 to 7 here are what the column
            ' shortcut properties index into, so inserting or reordering a column shifts them.
            colvarPk_Averbamento.ColumnName = "PK_Averbamento"
            colvarPk_Averbamento.DataType = DbType.Int32
            colvarPk_Averbamento.MaxLength = 0
            ' The key is generated by the database, so Insert never sets it.
            colvarPk_Averbamento.AutoIncrement = True
            colvarPk_Averbamento.IsNullable = False
            colvarPk_Averbamento.IsPrimaryKey = True
            colvarPk_Averbamento.IsForeignKey = False
            colvarPk_Averbamento.IsReadOnly = False
            schema.Columns.Add(colvarPk_Averbamento)

            Dim colvarCodigoInterno As New TableSchema.TableColumn(schema)
            colvarCodigoInterno.ColumnName = "CodigoInterno"
            colvarCodigoInterno.DataType = DbType.Int32
            colvarCodigoInterno.MaxLength = 0
            colvarCodigoInterno.AutoIncrement = False
            colvarCodigoInterno.IsNullable = True
            colvarCodigoInterno.IsPrimaryKey = False
            colvarCodigoInterno.IsForeignKey = False
            colvarCodigoInterno.IsReadOnly = False
            schema.Columns.Add(colvarCodigoInterno)

            Dim colvarAbreviatura As New TableSchema.TableColumn(schema)
            colvarAbreviatura.ColumnName = "Abreviatura"
            colvarAbreviatura.DataType = DbType.AnsiString
            colvarAbreviatura.MaxLength = 50
            colvarAbreviatura.AutoIncrement = False
            colvarAbreviatura.IsNullable = True
            colvarAbreviatura.IsPrimaryKey = False
            colvarAbreviatura.IsForeignKey = False
            colvarAbreviatura.IsReadOnly = False
            schema.Columns.Add(colvarAbreviatura)

            Dim colvarAverbamento As New TableSchema.TableColumn(schema)
            ' The database column is Averbamento, but it is exposed as the AverbamentoX property
            ' through Columns.AverbamentoX.
            colvarAverbamento.ColumnName = "Averbamento"
            colvarAverbamento.DataType = DbType.AnsiString
            colvarAverbamento.MaxLength = 100
            colvarAverbamento.AutoIncrement = False
            colvarAverbamento.IsNullable = True
            colvarAverbamento.IsPrimaryKey = False
            colvarAverbamento.IsForeignKey = False
            colvarAverbamento.IsReadOnly = False
            schema.Columns.Add(colvarAverbamento)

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

            ' BaseSchema is set before registration, and the Schema property checks it for Nothing
            ' to decide whether a build is needed.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_Averbamento", schema)
        End If
    End Sub
#End Region

#Region " QUERY ACCESSORS"

    Public Shared Function CreateQuery() As Query
        ' Going through Schema makes sure the table is described before the query is built.
        Return New Query(Schema)
    End Function

#End Region

#Region " PROPERTIES "

    <XmlAttribute("Pk_Averbamento")> _
    Public Property Pk_Averbamento() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_Averbamento)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_Averbamento, value)
        End Set
    End Property

    <XmlAttribute("CodigoInterno")>
    Public Property CodigoInterno As Integer
        Get
            ' A null column reads as 0, so 0 and null look the same here; CodigoInternoHasValue
            ' tells them apart.
            Return If(GetColumnValue(Of Integer?)(Columns.CodigoInterno), 0)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.CodigoInterno, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CodigoInternoHasValue() As Boolean
        Get
            Return GetColumnValue(Of Integer?)(Columns.CodigoInterno).HasValue
        End Get
        Set(value As Boolean)
            ' Setting False stores null. Setting True stores 0 only when the column is null and
            ' otherwise keeps the current value, so 7 stays 7. The ElseIf is reached only when
            ' value is True, so its test reduces to the column being null.
            Dim nv As Integer? = GetColumnValue(Of Integer?)(Columns.CodigoInterno)
            If Not value Then
                SetColumnValue(Columns.CodigoInterno, Nothing)
            ElseIf value And Not nv.HasValue Then
                SetColumnValue(Columns.CodigoInterno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Abreviatura")> _
    Public Property Abreviatura() As String
        Get
            Return GetColumnValue(Of String)(Columns.Abreviatura)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Abreviatura, value)
        End Set
    End Property

    <XmlAttribute("AverbamentoX")> _
    Public Property AverbamentoX() As String
        Get
            Return GetColumnValue(Of String)(Columns.AverbamentoX)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.AverbamentoX, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            ' A null date reads as 1 January 1900; CreatedOnHasValue tells a real value from this
            ' substitute.
            Return If(GetColumnValue(Of Date?)(Columns.CreatedOn), New Date(1900, 1, 1))
        End Get
        Set(value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Date?)(Columns.CreatedOn).HasValue
        End Get
        Set(value As Boolean)
            ' Mirrors CodigoInternoHasValue, with 1 January 1900 written when True is set on a
            ' null column.
            Dim nv As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not nv.HasValue Then
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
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
    Public Property ModifiedOn() As Date
        Get
            ' A null date reads as 1 January 1900, as with CreatedOn.
            Return If(GetColumnValue(Of Date?)(Columns.ModifiedOn), New Date(1900, 1, 1))
        End Get
        Set(value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Date?)(Columns.ModifiedOn).HasValue
        End Get
        Set(value As Boolean)
            ' Same rules as CreatedOnHasValue, applied to ModifiedOn.
            Dim nv As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not nv.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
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

#Region " PRIMARY KEY METHODS "

    ''' <summary>
    ''' Every argument is a non-nullable Integer or Date, so this shortcut always writes a value to
    ''' CodigoInterno and the date columns; a null can only be stored through an instance's HasValue
    ''' properties.
    ''' </summary>
    Public Shared Sub Insert(ByVal varCodigoInterno As Integer, ByVal varAbreviatura As String, ByVal varAverbamentoX As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
        Dim item As New Averbamento()

        item.CodigoInterno = varCodigoInterno
        item.Abreviatura = varAbreviatura
        item.AverbamentoX = varAverbamentoX
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Save gets the request user's name when running under ASP.NET, and the current thread
        ' principal's name otherwise.
        If System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        Else
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes every column of the row with the given key from the arguments without loading the row
    ''' first, so each column that should not change must still be passed its current value.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_Averbamento As Integer, ByVal varCodigoInterno As Integer, ByVal varAbreviatura As String, ByVal varAverbamentoX As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
        Dim item As New Averbamento()

        item.Pk_Averbamento = varPk_Averbamento
        item.CodigoInterno = varCodigoInterno
        item.Abreviatura = varAbreviatura
        item.AverbamentoX = varAverbamentoX
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' The fresh object starts out marked new; clearing IsNew makes Save treat it as the
        ' existing row identified by varPk_Averbamento instead of adding a row.
        item.IsNew = False
        If System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        Else
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        End If
    End Sub

#End Region

#Region " TABLE ACCESS SHORTCUTS "

    Public Shared ReadOnly Property Pk_AverbamentoColumn() As TableSchema.TableColumn
        Get
            ' Indices follow the order used in GetTableSchema, from 0 for PK_Averbamento to 7 for
            ' ModifiedBy.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoInternoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property AverbamentoXColumn() As TableSchema.TableColumn
        Get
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

#End Region

#Region " COLUMN STRUCT CLASS "
    ''' <summary>
    ''' Column names as the database knows them, used by GetColumnValue, SetColumnValue and the
    ''' collection's PropertyNameFor.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        Public Shared Pk_Averbamento As String = "PK_Averbamento"
        Public Shared CodigoInterno As String = "CodigoInterno"
        Public Shared Abreviatura As String = "Abreviatura"
        ''' <summary>
        ''' The property is AverbamentoX, but the column it maps to is Averbamento.
        ''' </summary>
        Public Shared AverbamentoX As String = "Averbamento"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region

End Class
#End Region
End Namespace
