' Maps rows of the dbo.M_MatriculaAlunoAssiduidadeFCT table to objects through SubSonic's
' ActiveRecord and ActiveList base classes, and adds a collection type that can prune its loaded
' items in memory. The record class builds its table schema once, keeps it in BaseSchema and
' registers it with the SubSonicProvider data provider. Every constructor does this before
' applying defaults or loading, so column lookups always have a schema to work with. Typed
' properties read and write columns through GetColumnValue and SetColumnValue and turn database
' nulls into fixed placeholder values, with companion HasValue properties to see or change the
' null state. Shared Insert and Update helpers fill a fresh instance from their arguments and save
' it under the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the MatriculaAlunoAssiduidadeFCT class.
''' </summary>
<Serializable()> _
Public Class MatriculaAlunoAssiduidadeFCTCollection
    Inherits ActiveList(Of MatriculaAlunoAssiduidadeFCT, MatriculaAlunoAssiduidadeFCTCollection)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes from this collection, in place, each item whose property value fails one of the
    ''' wheres conditions, and returns the same collection so calls can be chained. Only
    ''' Comparison.Equals conditions are tested; a condition with any other comparison never removes
    ''' an item. Example: with one Equals condition on Faltou and the value True, items whose Faltou
    ''' reads False are dropped, and so are items whose column is null, because the getter reports
    ''' null as False.
    ''' </summary>
    Public Function Filter() As MatriculaAlunoAssiduidadeFCTCollection
        ' Walks backward from the last index so that removing an item does not shift the positions
        ' of items not yet visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MatriculaAlunoAssiduidadeFCT = Me(i)
            For Each col As Where In wheres
                ' The flag is reset for each condition, and a single failed condition is enough to
                ' drop the item.
                Dim remove As Boolean = False
                ' ColumnName is looked up as a property name by reflection, ignoring case, so it has
                ' to match a public property of this class apart from letter case.
                Dim pInfo As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pInfo.CanRead Then
                    Dim val As Object = pInfo.GetValue(item, Nothing)
                    Select Case col.Comparison
                        Case Comparison.Equals
                            ' Equals on boxed values also compares types, so an Integer property
                            ' never matches a Long or String parameter that holds the same digits.
                            If Not val.Equals(col.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' Leaves the condition loop once the item is gone so it is not tested or
                    ' removed a second time.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
''' <summary>
''' This is an ActiveRecord class which wraps the M_MatriculaAlunoAssiduidadeFCT table.
''' </summary>
<Serializable()> _
Public Class MatriculaAlunoAssiduidadeFCT
    Inherits ActiveRecord(Of MatriculaAlunoAssiduidadeFCT)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates a new, unsaved record: the schema is ensured first, then SetDefaults applies the
    ''' column defaults, and MarkNew flags the object so that Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Creates a new, unsaved record without calling SetDefaults. When useDatabaseDefaults is True,
    ''' ForceDefaults fills the columns instead; when it is False, no defaults step runs at all.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Shared by the parameterless, key and column constructors so all three apply the same
    ''' defaults before anything else.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key; defaults are applied first and LoadByKey then reads
    ''' the row into this object.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row where the named column equals columnValue; columnName is a database column name
    ''' such as those held in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called first by every constructor so the schema exists before any column is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region


#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Returns the shared table schema and builds it on first access, so the shared members work
    ''' even before any instance has been created.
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
    ''' Builds the column definitions only while IsSchemaInitialized is False, so later calls from
    ''' constructors do nothing. The columns are added in a fixed order that the indexed Column
    ''' accessors at the end of the class depend on, and each ColumnName must match its string in
    ''' the Columns structure.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("M_MatriculaAlunoAssiduidadeFCT", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_MatriculaAlunoAssiduidadeFCT As New TableSchema.TableColumn(schema)
            colvarPk_MatriculaAlunoAssiduidadeFCT.ColumnName = "PK_MatriculaAlunoAssiduidadeFCT"
            colvarPk_MatriculaAlunoAssiduidadeFCT.DataType = DbType.Int32
            colvarPk_MatriculaAlunoAssiduidadeFCT.MaxLength = 0
            ' The key is generated by the database on insert, which is why Insert takes no key
            ' argument.
            colvarPk_MatriculaAlunoAssiduidadeFCT.AutoIncrement = True
            colvarPk_MatriculaAlunoAssiduidadeFCT.IsNullable = False
            colvarPk_MatriculaAlunoAssiduidadeFCT.IsPrimaryKey = True
            colvarPk_MatriculaAlunoAssiduidadeFCT.IsForeignKey = False
            colvarPk_MatriculaAlunoAssiduidadeFCT.IsReadOnly = False
            schema.Columns.Add(colvarPk_MatriculaAlunoAssiduidadeFCT)

            Dim colvarFk_MatriculaAlunoFCT_Unused As New TableSchema.TableColumn(schema)
            ' Declared nullable and not marked as a foreign key; like the other nullable Int32
            ' column it reads as 0 when null.
            colvarFk_MatriculaAlunoFCT_Unused.ColumnName = "FK_MatriculaAlunoFCT_Unused"
            colvarFk_MatriculaAlunoFCT_Unused.DataType = DbType.Int32
            colvarFk_MatriculaAlunoFCT_Unused.MaxLength = 0
            colvarFk_MatriculaAlunoFCT_Unused.AutoIncrement = False
            colvarFk_MatriculaAlunoFCT_Unused.IsNullable = True
            colvarFk_MatriculaAlunoFCT_Unused.IsPrimaryKey = False
            colvarFk_MatriculaAlunoFCT_Unused.IsForeignKey = False
            colvarFk_MatriculaAlunoFCT_Unused.IsReadOnly = False
            schema.Columns.Add(colvarFk_MatriculaAlunoFCT_Unused)

            Dim colvarData As New TableSchema.TableColumn(schema)
            colvarData.ColumnName = "Data"
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schema.Columns.Add(colvarData)

            Dim colvarHoras As New TableSchema.TableColumn(schema)
            colvarHoras.ColumnName = "Horas"
            ' Stored as a floating-point number, so fractional hours such as 2.5 are kept.
            colvarHoras.DataType = DbType.Double
            colvarHoras.MaxLength = 0
            colvarHoras.AutoIncrement = False
            colvarHoras.IsNullable = True
            colvarHoras.IsPrimaryKey = False
            colvarHoras.IsForeignKey = False
            colvarHoras.IsReadOnly = False
            schema.Columns.Add(colvarHoras)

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
            ' CreatedBy and ModifiedBy are non-Unicode text columns limited to 50 characters.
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

            Dim colvarFaltou As New TableSchema.TableColumn(schema)
            colvarFaltou.ColumnName = "Faltou"
            colvarFaltou.DataType = DbType.Boolean
            colvarFaltou.MaxLength = 0
            colvarFaltou.AutoIncrement = False
            colvarFaltou.IsNullable = True
            colvarFaltou.IsPrimaryKey = False
            colvarFaltou.IsForeignKey = False
            colvarFaltou.IsReadOnly = False
            schema.Columns.Add(colvarFaltou)

            Dim colvarFk_MatriculaAlunoFCTEstagio As New TableSchema.TableColumn(schema)
            colvarFk_MatriculaAlunoFCTEstagio.ColumnName = "FK_MatriculaAlunoFCTEstagio"
            colvarFk_MatriculaAlunoFCTEstagio.DataType = DbType.Int32
            colvarFk_MatriculaAlunoFCTEstagio.MaxLength = 0
            colvarFk_MatriculaAlunoFCTEstagio.AutoIncrement = False
            colvarFk_MatriculaAlunoFCTEstagio.IsNullable = True
            colvarFk_MatriculaAlunoFCTEstagio.IsPrimaryKey = False
            colvarFk_MatriculaAlunoFCTEstagio.IsForeignKey = False
            colvarFk_MatriculaAlunoFCTEstagio.IsReadOnly = False
            schema.Columns.Add(colvarFk_MatriculaAlunoFCTEstagio)

            ' BaseSchema is what the Schema property checks, so assigning it here stops later
            ' accesses from rebuilding the table.
            BaseSchema = schema
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaAlunoAssiduidadeFCT", schema)
        End If
    End Sub

    ''' <summary>
    ''' Starts a SubSonic Query over this table; going through Schema ensures the table definition
    ''' exists even if no instance was created.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' Read as a plain Integer; unlike the nullable columns it has no null handling and no HasValue
    ''' companion.
    ''' </summary>
    <XmlAttribute("Pk_MatriculaAlunoAssiduidadeFCT")> _
    Public Property Pk_MatriculaAlunoAssiduidadeFCT As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaAlunoAssiduidadeFCT)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_MatriculaAlunoAssiduidadeFCT, value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 0, so a stored 0 cannot be told apart from null here;
    ''' Fk_MatriculaAlunoFCT_UnusedHasValue makes that distinction.
    ''' </summary>
    <XmlAttribute("Fk_MatriculaAlunoFCT_Unused")> _
    Public Property Fk_MatriculaAlunoFCT_Unused As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports whether the column holds a value. Setting False stores null; setting True stores 0
    ''' only when the column is currently null and otherwise keeps what is there. Example: a column
    ''' holding 7 stays 7 after True is set, and becomes null after False is set.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MatriculaAlunoFCT_UnusedHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first so that setting True never overwrites a value that
            ' is already present.
            Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused)

            If value = False Then
                SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null Data reads as 1 January 1900. Because DataHasValue is excluded from XML,
    ''' serialization also writes that date for a null column.
    ''' </summary>
    <XmlAttribute("Data")> _
    Public Property Data As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
            If temp Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Data, value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rules as the other HasValue properties, with 1 January 1900 as the
    ''' placeholder stored when True is set on a null column.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)

            If value = False Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 0, the same number that HorasHasValue stores when it is set to True
    ''' on a null column.
    ''' </summary>
    <XmlAttribute("Horas")> _
    Public Property Horas As Double
        Get
            Dim temp As Double? = GetColumnValue(Of System.Nullable(Of Double))(Columns.Horas)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.Horas, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property HorasHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Double))(Columns.Horas) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.Horas)

            If value = False Then
                SetColumnValue(Columns.Horas, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.Horas, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null CreatedOn reads as 1 January 1900, as with Data.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If temp Is Nothing Then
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
    Public Property CreatedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)

            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for a null column, since a String needs no placeholder, so this column has
    ''' no HasValue companion.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' A null ModifiedOn reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            Dim temp As DateTime? = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If temp Is Nothing Then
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
    Public Property ModifiedOnHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)

            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' A null Faltou reads as False, so an unset column cannot be told from an explicit False
    ''' without FaltouHasValue.
    ''' </summary>
    <XmlAttribute("Faltou")> _
    Public Property Faltou As Boolean
        Get
            Dim temp As Boolean? = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Faltou)
            If temp Is Nothing Then
                Return False
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Faltou, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property FaltouHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Faltou) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Faltou)

            If value = False Then
                SetColumnValue(Columns.Faltou, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                ' Setting True on a null column stores False, so the getter's result stays the
                ' same while the column becomes non-null.
                SetColumnValue(Columns.Faltou, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 0.
    ''' </summary>
    <XmlAttribute("Fk_MatriculaAlunoFCTEstagio")> _
    Public Property Fk_MatriculaAlunoFCTEstagio As Integer
        Get
            Dim temp As Integer? = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio)
            If temp Is Nothing Then
                Return 0
            Else
                Return temp.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MatriculaAlunoFCTEstagioHasValue As Boolean
        Get
            If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio)

            If value = False Then
                SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, Nothing)
            ElseIf value And ((valueInDb Is Nothing)) Then
                SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, 0)
            End If
        End Set
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names used as keys by GetColumnValue and SetColumnValue. The
    ''' strings keep the database spelling, for example FK_ and PK_ in capitals, while the property
    ''' names use Fk_ and Pk_.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        Public Shared Pk_MatriculaAlunoAssiduidadeFCT As String = "PK_MatriculaAlunoAssiduidadeFCT"
        Public Shared Fk_MatriculaAlunoFCT_Unused As String = "FK_MatriculaAlunoFCT_Unused"
        Public Shared Data As String = "Data"
        Public Shared Horas As String = "Horas"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Faltou As String = "Faltou"
        Public Shared Fk_MatriculaAlunoFCTEstagio As String = "FK_MatriculaAlunoFCTEstagio"
    End Structure
#End Region

#Region "Shared Insert Methods "

    ''' <summary>
    ''' Creates and saves a new row from the arguments. Every column set here receives a non-null
    ''' value, so this method cannot store nulls; those must be written through an instance and its
    ''' HasValue properties. The key is left unset because the database generates it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_MatriculaAlunoFCT_Unused As Integer, ByVal varData As DateTime, ByVal varHoras As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFaltou As Boolean, ByVal varFk_MatriculaAlunoFCTEstagio As Integer)
        Dim item As New MatriculaAlunoAssiduidadeFCT()
        item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused
        item.Data = varData
        item.Horas = varHoras
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Faltou = varFaltou
        item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio

        ' Under ASP.NET the save is attributed to the web request's user; otherwise it is
        ' attributed to the thread's principal. Both paths pass Identity.Name to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub
#End Region

#Region "Shared Update Methods "

    ''' <summary>
    ''' Writes the given values to the row whose key is varPk_MatriculaAlunoAssiduidadeFCT without
    ''' loading that row first. As with Insert, every column receives a non-null value.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_MatriculaAlunoAssiduidadeFCT As Integer, ByVal varFk_MatriculaAlunoFCT_Unused As Integer, ByVal varData As DateTime, ByVal varHoras As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFaltou As Boolean, ByVal varFk_MatriculaAlunoFCTEstagio As Integer)
        Dim item As New MatriculaAlunoAssiduidadeFCT()
        item.Pk_MatriculaAlunoAssiduidadeFCT = varPk_MatriculaAlunoAssiduidadeFCT
        item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused
        item.Data = varData
        item.Horas = varHoras
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Faltou = varFaltou
        item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio
        ' Clearing IsNew makes Save treat the object as an existing row identified by its key
        ' rather than inserting a new one.
        item.IsNew = False


        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub
#End Region

#Region "Schema Accessor"
    ''' <summary>
    ''' Each accessor returns a column by its position in the schema, so these indexes must follow
    ''' the order of the Add calls in GetTableSchema: 0 is the key and 9 is
    ''' FK_MatriculaAlunoFCTEstagio.
    ''' </summary>
    Public Shared ReadOnly Property Pk_MatriculaAlunoAssiduidadeFCTColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_MatriculaAlunoFCT_UnusedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    Public Shared ReadOnly Property HorasColumn() As TableSchema.TableColumn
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
    Public Shared ReadOnly Property FaltouColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_MatriculaAlunoFCTEstagioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
#End Region

End Class
End Namespace
