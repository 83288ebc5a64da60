' Maps the dbo.D_OrgaoGestao table onto a SubSonic active record and a matching list type: an
' auto-increment integer key, a string Descricao of up to 255 characters, and a nullable integer
' CodigoDAPP. Each constructor first builds and registers the shared table schema, and only then
' applies defaults, loads a row or marks the record new. The typed properties read and write
' columns through the names held in the Columns structure. The static Insert and Update helpers
' build a record from their arguments and save it under the current user's name. The collection's
' Filter trims already-loaded items in memory against its Equals conditions.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the OrgaoGestao class.
    ''' </summary>
    <Serializable()> _
    Partial Public Class OrgaoGestaoCollection
        Inherits ActiveList(Of OrgaoGestao, OrgaoGestaoCollection)

        ''' <summary>
        ''' Walks the list from the last index down, so removing an item never shifts an index still
        ''' to be visited. Each item is tested against every condition in wheres and dropped at the
        ''' first one it fails, and the same list is returned. For example, with a condition
        ''' CodigoDAPP Equals 5 given as an Integer, an item holding 7 gets False and is removed,
        ''' while one holding 5 stays.
        ''' </summary>
        Public Function Filter() As OrgaoGestaoCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As OrgaoGestao = Me(i)
                For Each wt As Where In Me.wheres
                    ' This starts False, so an item passes an Equals condition only when it matches.
                    ' Other comparisons are not applied here and pass every item. A property that
                    ' cannot be read removes the item.
                    Dim compare As Boolean = False
                    Dim val As Object
                    ' ColumnName is matched to a property name, ignoring case, so both the
                    ' property spelling (Pk_OrgaoGestao) and the column (PK_OrgaoGestao) match.
                    Dim pi = GetType(OrgaoGestao).GetProperty(wt.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        val = pi.GetValue(item, Nothing)
                        Select Case wt.Comparison
                            Case Comparison.Equals
                                compare = val.Equals(wt.ParameterValue)
                            Case Else
                                compare = True
                        End Select
                    End If
                    If Not compare Then
                        Me.Remove(item)
                        ' Leaving the conditions loop once the item is gone stops it from being
                        ' removed twice or tested again after removal.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

    End Class
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_OrgaoGestao table.
    ''' </summary>
    <Serializable()> _
    Public Class OrgaoGestao
        Inherits ActiveRecord(Of OrgaoGestao)

        ''' <summary>
        ''' Creates an unsaved record: the schema is set up before SetDefaults fills the column
        ''' defaults and MarkNew flags the record for insertion.
        ''' </summary>
        Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, ForceDefaults is used in place of SetDefaults; when
        ''' False, no defaults are applied before the record is marked new.
        ''' </summary>
        Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then Me.ForceDefaults()
            Me.MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            Me.SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row whose primary key equals keyID; unlike the parameterless constructor, it
        ''' does not call MarkNew.
        ''' </summary>
        Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by any column, where columnName is a database column name such as those held in
        ''' the Columns structure.
        ''' </summary>
        Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema on first access, so shared members such as CreateQuery and the column
        ''' accessors work before any instance exists.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then SetSQLProps()
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' The body runs only while IsSchemaInitialized is False, so the table description is built
        ''' once and then shared. It is also registered with the SubSonicProvider data provider
        ''' under the table name so that queries can find it later.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tableSchema As New TableSchema.Table("D_OrgaoGestao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tableSchema.Columns = New TableSchema.TableColumnCollection()
                tableSchema.SchemaName = "dbo"
                'columns
                Dim colvarPk_OrgaoGestao As New TableSchema.TableColumn(tableSchema)
                colvarPk_OrgaoGestao.ColumnName = "PK_OrgaoGestao"
                colvarPk_OrgaoGestao.DataType = DbType.Int32
                colvarPk_OrgaoGestao.MaxLength = 0
                colvarPk_OrgaoGestao.AutoIncrement = True
                colvarPk_OrgaoGestao.IsNullable = False
                colvarPk_OrgaoGestao.IsPrimaryKey = True
                colvarPk_OrgaoGestao.IsForeignKey = False
                colvarPk_OrgaoGestao.IsReadOnly = False
                tableSchema.Columns.Add(colvarPk_OrgaoGestao)

                Dim colvarDescricao As New TableSchema.TableColumn(tableSchema)
                colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
                colvarDescricao.MaxLength = 255
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False
                tableSchema.Columns.Add(colvarDescricao)

                Dim colvarCodigoDAPP As New TableSchema.TableColumn(tableSchema)
                colvarCodigoDAPP.ColumnName = "CodigoDAPP"
                colvarCodigoDAPP.DataType = DbType.Int32
                colvarCodigoDAPP.MaxLength = 0
                colvarCodigoDAPP.AutoIncrement = False
                colvarCodigoDAPP.IsNullable = True
                colvarCodigoDAPP.IsPrimaryKey = False
                colvarCodigoDAPP.IsForeignKey = False
                colvarCodigoDAPP.IsReadOnly = False
                tableSchema.Columns.Add(colvarCodigoDAPP)

                BaseSchema = tableSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_OrgaoGestao", tableSchema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new query over this table, building the schema first if it has not been built
        ''' yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region "columns as properties"
        ''' <summary>
        ''' Holds the auto-increment key: Insert leaves it unset for the database to fill, while
        ''' Update must set it to pick the row.
        ''' </summary>
        <XmlAttribute("Pk_OrgaoGestao")> _
        Public Property Pk_OrgaoGestao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_OrgaoGestao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_OrgaoGestao, value)
            End Set
        End Property

        <XmlAttribute("Descricao")> _
        Public Property Descricao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Descricao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Descricao, value)
            End Set
        End Property

        ''' <summary>
        ''' Reads the nullable column as a plain Integer, so a database NULL comes back as 0 and
        ''' cannot be told apart from a stored 0 except through CodigoDAPPHasValue.
        ''' </summary>
        <XmlAttribute("CodigoDAPP")> _
        Public Property CodigoDAPP() As Integer
            Get
                Dim sourceData As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoDAPP)
                If Not sourceData.HasValue Then
                    Return 0
                Else
                    Return sourceData.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CodigoDAPP, value)
            End Set
        End Property
        ''' <summary>
        ''' Tells whether CodigoDAPP is NULL and is left out of XML. Setting it to False stores
        ''' Nothing. Setting it to True stores 0 only when the column is currently NULL, so a stored
        ''' 7 stays 7 while a NULL becomes 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CodigoDAPPHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoDAPP) Is Nothing Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                Dim sourceData As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodigoDAPP)
                If Not value Then
                    SetColumnValue(Columns.CodigoDAPP, Nothing)
                ElseIf value And (Not sourceData.HasValue) Then
                    SetColumnValue(Columns.CodigoDAPP, 0)
                End If
            End Set
        End Property

#End Region


#Region "Typed Columns"


#End Region
#Region "Schema Access"

        ''' <summary>
        ''' Insert an item
        ''' </summary>
        Public Shared Sub Insert(ByVal varDescricao As String, ByVal varCodigoDAPP As Integer)
            ' The parameterless constructor marks the item new, so Save inserts it and leaves the
            ' key to the database.
            Dim item As New OrgaoGestao()

            item.Descricao = varDescricao

            item.CodigoDAPP = varCodigoDAPP

            ' Outside a web request there is no HttpContext, so the thread's principal supplies
            ' the user name passed to Save.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Update an item
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_OrgaoGestao As Integer, ByVal varDescricao As String, ByVal varCodigoDAPP As Integer)
            ' The item is never loaded from the database. Every column is overwritten from the
            ' arguments, and IsNew is set to False so Save treats the item as the existing row
            ' with that key instead of inserting it.
            Dim item As New OrgaoGestao()

            item.Pk_OrgaoGestao = varPk_OrgaoGestao

            item.Descricao = varDescricao

            item.CodigoDAPP = varCodigoDAPP

            item.IsNew = False

            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region


#Region "Columns Struct"
        ''' <summary>
        ''' Indexes 0 to 2 follow the order in which GetTableSchema adds the columns, so adding or
        ''' reordering a column there shifts these accessors.
        ''' </summary>
        Public Shared ReadOnly Property Pk_OrgaoGestaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoDAPPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        ''' <summary>
        ''' Holds the database column names used by the property accessors; the key's column is
        ''' spelled PK_OrgaoGestao, unlike the property. The instance field x is there because a
        ''' Visual Basic structure must declare at least one instance member.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            Public Shared Pk_OrgaoGestao As String = "PK_OrgaoGestao"
            Public Shared Descricao As String = "Descricao"
            Public Shared CodigoDAPP As String = "CodigoDAPP"
        End Structure

#End Region

    End Class

End Namespace
