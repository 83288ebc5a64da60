' Maps the dbo.D_ProfissoesExemplosMISI table to a SubSonic active record with a matching typed
' list. The table schema has an auto-incremented integer key and four nullable string columns. It
' is built lazily on first need and registered with the "SubSonicProvider" provider. Typed
' properties go through the name strings in Columns, while the shared *Column properties use
' schema positions 0 to 4. Insert and Update build a record from arguments and pass the current
' web or thread user's name to Save.
Imports SubSonic
Imports System.Reflection
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ProfissoesExemplosMISI class.
''' </summary>
<Serializable()> _
Public Class ProfissoesExemplosMISICollection
    Inherits ActiveList(Of ProfissoesExemplosMISI, ProfissoesExemplosMISICollection)

    ''' <summary>
    ''' Filters the loaded items in memory against the list's where clauses and returns the same
    ''' list, not a new one. Only an Equals clause that fails removes an item; other comparisons are
    ''' never acted on.
    ''' </summary>
    Public Function Filter() As ProfissoesExemplosMISICollection
        ' Iterating downward keeps unvisited indexes stable when the current item is removed.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfissoesExemplosMISI = Me(i)
            For Each clause As SubSonic.Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' The name match ignores case, so the column name "ID_Prof_5" finds the property
                ' Id_Prof_5.
                Dim p As PropertyInfo = item.GetType().GetProperty(clause.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case clause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals accepts Nothing on either side. A clause comparing
                            ' Profissao with Nothing keeps only items whose Profissao is Nothing.
                            If Not Object.Equals(value, clause.ParameterValue) Then
                                shouldRemove = True
                            End If


                    End Select
                End If
                ' The item leaves the list on its first failing clause, and the clause loop ends
                ' so it is not removed twice.
                If shouldRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_ProfissoesExemplosMISI table.
''' </summary>
<Serializable()> _
Partial Public Class ProfissoesExemplosMISI
    Inherits ActiveRecord(Of ProfissoesExemplosMISI)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Ensures the schema, applies defaults with SetDefaults, then marks the record new so Save
    ''' inserts it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' SetDefaults is skipped here. Defaults come only from ForceDefaults, and only when
    ''' useDatabaseDefaults is True.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        MyBase.New()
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
    ''' Loads the row whose PK_ProfissoesExemplosMISI equals keyID; MarkNew is not called.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by a chosen column, e.g. ("ID_Prof_4", "A") loads the row whose ID_Prof_4 is "A".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema if still missing, so shared members work without first creating a record.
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
        ' The guard keeps the table from being built and registered again on every construction.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tbl As TableSchema.Table = New TableSchema.Table("D_ProfissoesExemplosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tbl.Columns = New TableSchema.TableColumnCollection()
            tbl.SchemaName = "dbo"

            ' The shared *Column properties depend on this order: key at 0, then ID_Prof_5,
            ' Profissao, ID_Prof_4 and ID_Prof_2 at 1 to 4. Reordering here must be matched there.
            Dim colvarPkProfissoesExemplosMisi As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarPkProfissoesExemplosMisi.ColumnName = "PK_ProfissoesExemplosMISI"
            colvarPkProfissoesExemplosMisi.DataType = DbType.Int32
            colvarPkProfissoesExemplosMisi.MaxLength = 0
            ' The key is auto-incremented, so Insert does not take it as an argument.
            colvarPkProfissoesExemplosMisi.AutoIncrement = True
            colvarPkProfissoesExemplosMisi.IsNullable = False
            colvarPkProfissoesExemplosMisi.IsPrimaryKey = True
            colvarPkProfissoesExemplosMisi.IsForeignKey = False
            colvarPkProfissoesExemplosMisi.IsReadOnly = False
            tbl.Columns.Add(colvarPkProfissoesExemplosMisi)

            Dim colvarId_Prof_5 As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarId_Prof_5.ColumnName = "ID_Prof_5"
            colvarId_Prof_5.DataType = DbType.AnsiString
            colvarId_Prof_5.MaxLength = 50
            colvarId_Prof_5.AutoIncrement = False
            colvarId_Prof_5.IsNullable = True
            colvarId_Prof_5.IsPrimaryKey = False
            colvarId_Prof_5.IsForeignKey = False
            colvarId_Prof_5.IsReadOnly = False
            tbl.Columns.Add(colvarId_Prof_5)

            Dim colvarProfissao As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarProfissao.ColumnName = "Profissao"
            colvarProfissao.DataType = DbType.AnsiString
            colvarProfissao.MaxLength = 255
            colvarProfissao.AutoIncrement = False
            colvarProfissao.IsNullable = True
            colvarProfissao.IsPrimaryKey = False
            colvarProfissao.IsForeignKey = False
            colvarProfissao.IsReadOnly = False
            tbl.Columns.Add(colvarProfissao)

            Dim colvarId_Prof_4 As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarId_Prof_4.ColumnName = "ID_Prof_4"
            colvarId_Prof_4.DataType = DbType.AnsiString
            colvarId_Prof_4.MaxLength = 50
            colvarId_Prof_4.AutoIncrement = False
            colvarId_Prof_4.IsNullable = True
            colvarId_Prof_4.IsPrimaryKey = False
            colvarId_Prof_4.IsForeignKey = False
            colvarId_Prof_4.IsReadOnly = False
            tbl.Columns.Add(colvarId_Prof_4)

            Dim colvarId_Prof_2 As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarId_Prof_2.ColumnName = "ID_Prof_2"
            colvarId_Prof_2.DataType = DbType.AnsiString
            colvarId_Prof_2.MaxLength = 50
            colvarId_Prof_2.AutoIncrement = False
            colvarId_Prof_2.IsNullable = True
            colvarId_Prof_2.IsPrimaryKey = False
            colvarId_Prof_2.IsForeignKey = False
            colvarId_Prof_2.IsReadOnly = False
            tbl.Columns.Add(colvarId_Prof_2)

            ' Stored where the Schema getter looks, ending its rebuild check.
            BaseSchema = tbl
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ProfissoesExemplosMISI", tbl)
        End If
    End Sub

    ''' <summary>
    ''' Goes through Schema, so the query can be created before any record is constructed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ProfissoesExemplosMISI")> _
    Public Property Pk_ProfissoesExemplosMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfissoesExemplosMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfissoesExemplosMISI, value)
        End Set
    End Property

    <XmlAttribute("Id_Prof_5")> _
    Public Property Id_Prof_5() As String
        Get
            Return GetColumnValue(Of String)(Columns.Id_Prof_5)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Id_Prof_5, value)
        End Set
    End Property

    <XmlAttribute("Profissao")> _
    Public Property Profissao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Profissao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Profissao, value)
        End Set
    End Property

    <XmlAttribute("Id_Prof_4")> _
    Public Property Id_Prof_4() As String
        Get
            Return GetColumnValue(Of String)(Columns.Id_Prof_4)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Id_Prof_4, value)
        End Set
    End Property

    <XmlAttribute("Id_Prof_2")> _
    Public Property Id_Prof_2() As String
        Get
            Return GetColumnValue(Of String)(Columns.Id_Prof_2)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Id_Prof_2, value)
        End Set
    End Property

#End Region

#Region "ForeignKey Properties"

#End Region

#Region "Many To Many Helpers"

#End Region

#Region "ObjectDataSource support"

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varId_Prof_5 As String, ByVal varProfissao As String, ByVal varId_Prof_4 As String, ByVal varId_Prof_2 As String)
        ' A freshly constructed record is new, so Save inserts it and the database assigns the
        ' key.
        Dim item As ProfissoesExemplosMISI = New ProfissoesExemplosMISI()

        item.Id_Prof_5 = varId_Prof_5
        item.Profissao = varProfissao
        item.Id_Prof_4 = varId_Prof_4
        item.Id_Prof_2 = varId_Prof_2

        ' Without a web request, HttpContext.Current is Nothing and the name comes from the thread
        ' principal.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfissoesExemplosMISI As Integer, ByVal varId_Prof_5 As String, ByVal varProfissao As String, ByVal varId_Prof_4 As String, ByVal varId_Prof_2 As String)
        ' No existing row is read first, so all four string columns are replaced by the arguments,
        ' including any passed as Nothing.
        Dim item As ProfissoesExemplosMISI = New ProfissoesExemplosMISI()

        item.Pk_ProfissoesExemplosMISI = varPk_ProfissoesExemplosMISI
        item.Id_Prof_5 = varId_Prof_5
        item.Profissao = varProfissao
        item.Id_Prof_4 = varId_Prof_4
        item.Id_Prof_2 = varId_Prof_2
        ' With IsNew cleared, Save updates the row matching varPk_ProfissoesExemplosMISI rather
        ' than inserting.
        item.IsNew = False

        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' The names here must agree with the ColumnName values in GetTableSchema.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' Visual Basic requires a structure to have an instance member, which this field supplies.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_ProfissoesExemplosMISI As String = "PK_ProfissoesExemplosMISI"
        Public Shared Id_Prof_5 As String = "ID_Prof_5"
        Public Shared Profissao As String = "Profissao"
        Public Shared Id_Prof_4 As String = "ID_Prof_4"
        Public Shared Id_Prof_2 As String = "ID_Prof_2"
    End Structure
#End Region
#Region "Shared Column Properties"
    ''' <summary>
    ''' Returns the column by index, so the key must remain the first column added.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfissoesExemplosMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Prof_5Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property ProfissaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Prof_4Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Id_Prof_2Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property


#End Region
End Class

End Namespace
