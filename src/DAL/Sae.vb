' Maps the dbo.D_SAE table, a key plus one Descricao text column, to a SubSonic ActiveRecord. It
' also adds SaeCollection, an ActiveList of those records with an in-memory Filter. Each Sae
' constructor first runs SetSQLProps, which builds and registers the table schema once per type,
' then sets defaults and either marks the record new or loads it. Filter reuses the conditions
' already collected on the list and prunes the loaded items by reflection, without issuing another
' query. The shared Insert and Update methods save a record built from their arguments under the
' current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the Sae class.
    ''' </summary>
    <Serializable()>
    Public Class SaeCollection
        Inherits ActiveList(Of Sae, SaeCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Prunes the items already loaded, using the conditions collected in the inherited wheres
        ''' list. Only Equals conditions can remove an item, and each item is removed at its first
        ''' failing test. With no conditions, nothing is removed.
        ''' </summary>
        Public Function Filter() As SaeCollection
            ' Walking from the last index down means removing item i never shifts an item that has
            ' not yet been checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Sae = Me(i)
                For Each whereTest As Where In wheres
                    Dim compare As Boolean = False
                    ' GetProperty ignores case, so ColumnName must be a public property name of Sae,
                    ' in any case.
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereTest.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val = prop.GetValue(item, Nothing)

                        Select Case whereTest.Comparison
                            Case Comparison.Equals
                                ' Uses the value's own Equals, so the parameter must have the
                                ' property's runtime type. For example, an Integer property
                                ' holding 5 does not equal a Long 5, and that item is removed.
                                If Not [val].Equals(whereTest.ParameterValue) Then
                                    compare = True
                                End If
                        End Select
                    End If
                    If compare Then
                        Me.Remove(item)
                        ' The item is already gone, so the remaining conditions are skipped for
                        ' it.
                        Exit For
                    End If
                Next
            Next
            ' Filters in place and returns the same list, so the call can be chained.
            Return Me
        End Function
    End Class


    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_SAE table.
    ''' </summary>
    <Serializable()>
    Public Class Sae
        Inherits ActiveRecord(Of Sae)
#Region ". Ctors ."
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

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

        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

#End Region

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tableSchema As TableSchema.Table
                tableSchema = New TableSchema.Table("D_SAE", TableType.Table, DataService.GetInstance("SubSonicProvider"))

                tableSchema.Columns = New TableSchema.TableColumnCollection
                tableSchema.SchemaName = "dbo"
                'columns
                Dim colvarPk_Sae As New TableSchema.TableColumn(tableSchema)
                colvarPk_Sae.ColumnName = "PK_SAE"
                colvarPk_Sae.DataType = DbType.Int32
                colvarPk_Sae.MaxLength = 0
                colvarPk_Sae.AutoIncrement = True
                colvarPk_Sae.IsNullable = False
                colvarPk_Sae.IsPrimaryKey = True
                colvarPk_Sae.IsForeignKey = False
                colvarPk_Sae.IsReadOnly = False

                tableSchema.Columns.Add(colvarPk_Sae)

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

                BaseSchema = tableSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_SAE", tableSchema)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region ". Props ."
        <XmlAttribute("Pk_Sae")>
        Public Property Pk_Sae As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Sae)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Sae, value)
            End Set
        End Property

        <XmlAttribute("Descricao")>
        Public Property Descricao As String
            Get
                Return GetColumnValue(Of String)(Columns.Descricao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Descricao, value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Inserts a row with only Descricao set. The key comes from the database because PK_SAE is
        ''' auto-increment.
        ''' </summary>
        Public Shared Sub Insert(ByVal varDescricao As String)
            Dim item As New Sae()
            item.Descricao = varDescricao
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

        ''' <summary>
        ''' Overwrites Descricao on the row with the given key. Setting IsNew to False turns Save
        ''' into an update, because the constructor had marked the item new.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Sae As Integer, ByVal varDescricao As String)
            Dim item As New Sae()
            item.Pk_Sae = varPk_Sae
            item.Descricao = varDescricao
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

#Region ". Columns ."
        ''' <summary>
        ''' Positions follow the Add order in GetTableSchema: 0 is PK_SAE and 1 is Descricao.
        ''' </summary>
        Public Shared ReadOnly Property Pk_SaeColumn() As TableSchema.TableColumn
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

#Region ". Columns Struct ."
        Public Structure Columns

            ''' <summary>
            ''' These are the exact database column names used by GetColumnValue and SetColumnValue.
            ''' "PK_SAE" differs in case from the property Pk_Sae.
            ''' </summary>
            Public Shared Pk_Sae As String = "PK_SAE"
            Public Shared Descricao As String = "Descricao"
            Dim x As Integer
        End Structure
#End Region
    End Class

End Namespace
