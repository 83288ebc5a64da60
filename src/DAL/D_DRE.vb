' Maps the D_DRE table onto a SubSonic active record, Dre, with an integer identity key PK_DRE and
' a nullable text column Descricao of up to 255 characters. The file also defines the list types
' DreCollection and EmpresaCollection. Every Dre constructor first calls SetSQLProps, which builds
' the table schema and registers it with the "SubSonicProvider" provider while IsSchemaInitialized
' is false; the constructor then marks the record new or loads it. Properties read and write
' through the column names in the Columns structure, and the shared Insert and Update build a
' record and save it under the current web or thread user name. The collections' Filter methods
' prune their loaded items in memory against the list's where conditions.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the Dre class.
    ''' </summary>
    <Serializable()> _
    Public Class DreCollection
        Inherits ActiveList(Of Dre, DreCollection)

        ''' <summary>
        ''' Removes from this same list, and then returns it, each item that fails any
        ''' Comparison.Equals condition in wheres; conditions with any other Comparison never remove
        ''' an item. Example: with items whose Pk_Dre is 1, 2 and 3 and one condition Pk_Dre = 2,
        ''' items 3 and then 1 are removed, and only item 2 is left.
        ''' </summary>
        Public Function Filter() As DreCollection
            ' Walks from the last index down, so removing an item does not shift the indexes that
            ' are still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Dre = Me(i)
                For Each where As Where In Me.wheres
                    Dim bRemove As Boolean = False
                    ' GetProperty ignores case here, so ColumnName may be spelled like the
                    ' property (Pk_Dre) or like the column (PK_DRE).
                    Dim pi As PropertyInfo = item.GetType.GetProperty(where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim value As Object = pi.GetValue(item, Nothing)
                        Select Case where.Comparison
                            Case Comparison.Equals
                                ' Object.Equals also compares the boxed types, so ParameterValue
                                ' must be boxed as the property's type: an Integer 2 matches
                                ' Pk_Dre 2, but a Long 2 does not.
                                If Not Object.Equals(value, where.ParameterValue) Then
                                    bRemove = True
                                End If
                        End Select
                    End If
                    If bRemove Then
                        Me.Remove(item)
                        ' Stops checking the remaining conditions once the item is gone, so an
                        ' item is removed at most once.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function


    End Class


    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_DRE table.
    ''' </summary>
    <Serializable()> _
    Partial Public Class Dre
        Inherits ActiveRecord(Of Dre)

#Region " Constructors "

        ''' <summary>
        ''' Order matters: the schema must exist before SetDefaults can fill columns, and MarkNew
        ''' comes last so that the record is flagged as new.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, ForceDefaults runs in place of SetDefaults. When it is
        ''' False, no defaults step runs at all.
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
        ''' The schema is built before LoadByKey so that the key column PK_DRE is known when the row
        ''' is fetched by keyID.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' columnName is a database column name such as Columns.Descricao, which makes this a
        ''' lookup on a column other than the key.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

#End Region

#Region " Schema and Query Accessor  "
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema lazily on first use, so the shared members CreateQuery and the typed
        ''' column accessors work before any Dre exists.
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
        ''' Builds the column list in a fixed order, stores it in BaseSchema and registers it with
        ''' the provider under "D_DRE". Nothing is built while IsSchemaInitialized is true.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_DRE", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPk_Dre As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPk_Dre.ColumnName = "PK_DRE"
                colvarPk_Dre.DataType = DbType.Int32
                colvarPk_Dre.MaxLength = 0
                ' PK_DRE is generated by the database, so Insert never sets it, and Update
                ' supplies it to pick the row.
                colvarPk_Dre.AutoIncrement = True
                colvarPk_Dre.IsNullable = False
                colvarPk_Dre.IsPrimaryKey = True
                colvarPk_Dre.IsForeignKey = False
                colvarPk_Dre.IsReadOnly = False

                ' Position is significant: Pk_DreColumn and DescricaoColumn read Columns(0) and
                ' Columns(1) by index.
                schema.Columns.Add(colvarPk_Dre)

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

                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_DRE", schema)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " Props "

        <XmlAttribute("Pk_Dre")> _
        Public Property Pk_Dre() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Dre)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Dre, value)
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
#End Region

#Region " Typed Columns "

        Public Shared ReadOnly Property Pk_DreColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

#End Region

#Region " Columns Struct "
        ''' <summary>
        ''' Holds the column names that the property getters and setters use as keys; each name must
        ''' equal a ColumnName set in GetTableSchema.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer

            Public Shared Pk_Dre As String = "PK_DRE"
            Public Shared Descricao As String = "Descricao"
        End Structure

#End Region
#Region " Shared Query Methods "
        ''' <summary>
        ''' Inserts a record, can be used with the Object Query Builder
        ''' </summary>
        ''' <remarks>
        ''' Insert(varDescricao)
        ''' </remarks>
        Public Shared Sub Insert(ByVal varDescricao As String)
            ' Pk_Dre is left unset because the identity column supplies it.
            Dim item As New Dre()

            item.Descricao = varDescricao


            ' Inside an ASP.NET request the save runs under the request user's name; otherwise it
            ' runs under the current thread principal's name.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Query Builder
        ''' </summary>
        ''' <remarks>
        ''' Update(varPk_Dre,varDescricao)
        ''' </remarks>
        Public Shared Sub Update(ByVal varPk_Dre As Integer, ByVal varDescricao As String)
            Dim item As New Dre()
            item.Pk_Dre = varPk_Dre

            item.Descricao = varDescricao

            ' The record is never loaded, so marking it not new lets Save write Descricao to the
            ' existing row keyed by varPk_Dre. A Nothing argument therefore overwrites the stored
            ' text.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Strongly-typed collection for the Empresa class.
    ''' </summary>
    <Serializable()> _
    Public Class EmpresaCollection
        Inherits ActiveList(Of Empresa, EmpresaCollection)

        ''' <summary>
        ''' Works like DreCollection.Filter, walking backwards, pruning in place and removing only
        ''' on unmet Comparison.Equals conditions, but it reads Empresa's instance properties only.
        ''' </summary>
        Public Function Filter() As EmpresaCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Empresa = Me(i)
                For Each where As Where In Me.wheres
                    Dim bRemove As Boolean = False
                    ' GetProperty ignores case here, so ColumnName has to match the property
                    ' name, in any case.
                    Dim pi As PropertyInfo = item.GetType.GetProperty(where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim value As Object = pi.GetValue(item, Nothing)
                        Select Case where.Comparison
                            Case Comparison.Equals
                                If Not value.Equals(where.ParameterValue) Then
                                    bRemove = True
                                End If
                        End Select
                    End If
                    If bRemove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function


    End Class

End Namespace
