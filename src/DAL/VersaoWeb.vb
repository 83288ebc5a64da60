' Gives the dbo.D_VersaoWeb table an active-record class, VersaoWeb, with the same columns as
' D_Versao apart from its PK_VersaoWeb key. It also provides VersaoWebCollection, a list of these
' records that can prune itself in memory. The record registers its schema once with the
' "SubSonicProvider" provider, exposes each column as a typed property over the names in its
' Columns structure, and saves through shared Insert and Update methods that pass the current web
' or thread user name to Save. The collection's Filter checks its items against the where criteria
' held by its base list and removes those that fail an equality test.
Option Explicit On 

Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the VersaoWeb class.
    ''' </summary>
    <Serializable()> _
    Public Class VersaoWebCollection
        Inherits ActiveList(Of VersaoWeb, VersaoWebCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter.
        ''' </summary>
        ''' <returns>VersaoWebCollection</returns>
        Public Function Filter() As VersaoWebCollection
            ' Walks from the last index down to 0, so removing the current item never shifts an
            ' item still to be visited. Example: with three items whose Fk_Escola is 5, 7 and 5,
            ' and one criterion FK_Escola equals 5, index 2 stays, index 1 is removed and index 0
            ' stays, leaving two items.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As VersaoWeb = Me(i)
                ' wheres is the criteria list kept by the base collection. An item goes as soon as
                ' one criterion fails, so the criteria combine as AND, and with no criteria
                ' nothing is removed.
                For Each test As SubSonic.Where In wheres
                    Dim shouldDelete As Boolean = False
                    ' The criterion's column name is looked up as a property name on VersaoWeb,
                    ' ignoring case.
                    Dim pi As Reflection.PropertyInfo = item.GetType.GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        ' Only Equals comparisons are evaluated; a criterion with any other
                        ' comparison never removes an item.
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals compares type as well as value, so a parameter of
                                ' Long 5 does not match an Integer property value of 5, and the
                                ' item is removed. A null parameter matches only a property that
                                ' reads Nothing, which the Integer and DateTime properties never
                                ' do.
                                If Not Object.Equals(val, test.ParameterValue) Then
                                    shouldDelete = True
                                End If
                        End Select
                    End If
                    If shouldDelete Then
                        Me.Remove(item)
                        ' Exit For leaves only the criteria loop, moving on to the next lower
                        ' index, so the removed item is not tested again.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same collection, changed in place, rather than a filtered copy.
            Return Me
        End Function
    End Class

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_VersaoWeb table.
    ''' </summary>
    <Serializable()> _
    Public Class VersaoWeb
        Inherits ActiveRecord(Of VersaoWeb)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record: the schema first, then the in-code defaults, then MarkNew so
        ''' that Save inserts a row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub


        ''' <summary>
        ''' True applies ForceDefaults, and False applies no defaults at all. Either way the record
        ''' is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Provides the shared defaults step for the parameterless, key and column-value
        ''' constructors.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row keyed by keyID. MarkNew is not called here.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads a row by one column's value. columnName is a database column name, for instance
        ''' Columns.Versao.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Makes sure the schema exists; after the first build it does nothing, because
        ''' GetTableSchema checks IsSchemaInitialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema on demand, so shared members work before any instance exists.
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
        ''' The order of the Add calls here (PK_VersaoWeb, FK_Escola, Versao, CreatedOn, CreatedBy,
        ''' ModifiedOn, ModifiedBy) fixes the indexes 0 to 6 used by the column accessor properties.
        ''' The table is registered under "D_VersaoWeb".
        ''' </summary>
        Private Shared Sub GetTableSchema()

            ' Runs the build and the provider registration only once.
            If Not IsSchemaInitialized Then

                'Schema declaration
                Dim schemaTable As New TableSchema.Table("D_VersaoWeb", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"

                ' Identity key: Insert never sets it, and Update must.
                Dim colvarPk_VersaoWeb As New TableSchema.TableColumn(schemaTable)
                colvarPk_VersaoWeb.ColumnName = "PK_VersaoWeb"
                colvarPk_VersaoWeb.DataType = DbType.Int32
                colvarPk_VersaoWeb.MaxLength = 0
                colvarPk_VersaoWeb.AutoIncrement = True
                colvarPk_VersaoWeb.IsNullable = False
                colvarPk_VersaoWeb.IsPrimaryKey = True
                colvarPk_VersaoWeb.IsForeignKey = False
                colvarPk_VersaoWeb.IsReadOnly = False
                schemaTable.Columns.Add(colvarPk_VersaoWeb)

                ' This column is nullable, and the Fk_Escola getter turns its null into 0.
                Dim colvarFk_Escola As New TableSchema.TableColumn(schemaTable)
                colvarFk_Escola.ColumnName = "FK_Escola"
                colvarFk_Escola.DataType = DbType.Int32
                colvarFk_Escola.MaxLength = 0
                colvarFk_Escola.AutoIncrement = False
                colvarFk_Escola.IsNullable = True
                colvarFk_Escola.IsPrimaryKey = False
                colvarFk_Escola.IsForeignKey = False
                colvarFk_Escola.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_Escola)

                ' Here the property has the same name as this column, unlike VersaoX in the Versao
                ' class.
                Dim colvarVersao As New TableSchema.TableColumn(schemaTable)
                colvarVersao.ColumnName = "Versao"
                colvarVersao.DataType = DbType.AnsiString
                colvarVersao.MaxLength = 50
                colvarVersao.AutoIncrement = False
                colvarVersao.IsNullable = True
                colvarVersao.IsPrimaryKey = False
                colvarVersao.IsForeignKey = False
                colvarVersao.IsReadOnly = False
                schemaTable.Columns.Add(colvarVersao)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)

                ' After this assignment, Schema stops rebuilding and returns this table.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_VersaoWeb", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Creates a query over D_VersaoWeb, triggering the schema build if it has not happened
        ''' yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        <XmlAttribute("Pk_VersaoWeb")> _
        Public Property Pk_VersaoWeb() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_VersaoWeb)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_VersaoWeb, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' Null reads as 0; use Fk_EscolaHasValue to tell a null from a stored 0.
                Return GetColumnValue(Of Integer?)(Columns.Fk_Escola).GetValueOrDefault()
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' False writes null. True writes 0 only over a null, so a stored 12 survives setting True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim current As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And (Not current.HasValue) Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The XML attribute, the property and the column all share the name Versao here.
        ''' </summary>
        <XmlAttribute("Versao")> _
        Public Property Versao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Versao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Versao, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' A null reads back as the getter's fixed fallback date rather than as Nothing.
                Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears the column to null. True fills a null with the fallback date and otherwise
        ''' changes nothing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim current As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And (Not current.HasValue) Then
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
                ' Uses the same fallback date for a null ModifiedOn.
                Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Mirrors CreatedOnHasValue for ModifiedOn.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim current As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And (Not current.HasValue) Then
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

#Region "ActiveRecord Methods"

        ''' <summary>
        ''' Adds a row whose key the database generates. Because the parameters are not nullable,
        ''' FK_Escola and both dates are always stored with a value and never as null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varVersao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New VersaoWeb()

            item.Fk_Escola = varFk_Escola

            item.Versao = varVersao

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy
            ' Uses the web request's user name when a request is active, and otherwise the name of
            ' the thread's current principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites all six non-key columns of the row identified by varPk_VersaoWeb with the
        ''' arguments; no current values are read from the database first.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_VersaoWeb As Integer, ByVal varFk_Escola As Integer, ByVal varVersao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New VersaoWeb()

            item.Pk_VersaoWeb = varPk_VersaoWeb

            item.Fk_Escola = varFk_Escola

            item.Versao = varVersao

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Marks the record as existing, so Save updates the row with the key set above instead
            ' of inserting a new one.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Columns Struct"
        Public Shared ReadOnly Property Pk_VersaoWebColumn() As TableSchema.TableColumn
            Get
                ' Positional lookups like this one depend on the Add order in GetTableSchema.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoColumn() As TableSchema.TableColumn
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

        ''' <summary>
        ''' Database column names used by the properties. Here the field Versao holds "Versao",
        ''' matching the property name.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure needs at least one instance member to compile.
            ''' </summary>
            Public x As Integer
            Public Shared Pk_VersaoWeb As String = "PK_VersaoWeb"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared Versao As String = "Versao"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
#End Region

    End Class

End Namespace
