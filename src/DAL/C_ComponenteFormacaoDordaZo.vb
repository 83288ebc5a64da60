' Maps the dbo.C_ComponenteFormacaoDordaZo table to a SubSonic active record and a list type. The
' table has an auto-increment key plus two required integers, FK_ComponenteFormacao and
' IDComponenteDordaZo. Each constructor and the Schema property run GetTableSchema, which builds
' the column definitions once into BaseSchema and registers them with the SubSonicProvider.
' Properties go through the column names in Columns, while the typed column accessors read the
' schema by position. Insert and Update build a record straight from their arguments and save it
' under the current user's name, and Filter removes loaded records in memory that fail an Equals
' criterion.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ComponenteFormacaoDordaZo class.
''' </summary>
<Serializable()> _
Public Class ComponenteFormacaoDordaZoCollection
    Inherits ActiveList(Of ComponenteFormacaoDordaZo, ComponenteFormacaoDordaZoCollection)
    ''' <summary>
    ''' Starts empty; records come from the inherited query and load calls before Filter has
    ''' anything to trim.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    Public Function Filter() As ComponenteFormacaoDordaZoCollection
        ' Counts down so that a removal only shifts records already visited; for 4 records the
        ' indexes run 3, 2, 1, 0.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim record As ComponenteFormacaoDordaZo = Me(i)
            For Each w As SubSonic.Where In wheres
                Dim removeItem As Boolean = False
                ' Column names are matched to properties ignoring case, so FK_ComponenteFormacao
                ' from Columns finds the Fk_ComponenteFormacao property.
                Dim pi As System.Reflection.PropertyInfo = record.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If pi.CanRead Then
                    Dim propValue As Object = pi.GetValue(record, Nothing)
                    ' Equals is the only comparison acted on, so criteria with any other
                    ' comparison never remove a record.
                    Select Case w.Comparison
                        Case Comparison.Equals
                            ' The boxed comparison also checks the type. An Integer property such
                            ' as IDComponenteDordaZo equal to 5 does not match a parameter held as
                            ' the Long 5, and that record is removed.
                            If Not propValue.Equals(w.ParameterValue) Then
                                removeItem = True
                            End If
                        Case Else
                    End Select
                End If
                If removeItem Then
                    Me.Remove(record)
                    ' Once the record is removed, the remaining criteria are skipped because there
                    ' is nothing left to test.
                    Exit For
                End If
            Next
        Next
        ' The same instance is returned, reduced in place.
        Return Me
    End Function

End Class


''' <summary>
''' This is an ActiveRecord class which wraps the C_ComponenteFormacaoDordaZo table.
''' </summary>
<Serializable()> _
Public Class ComponenteFormacaoDordaZo
    Inherits ActiveRecord(Of ComponenteFormacaoDordaZo)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Order matters here: the schema is built before defaults are applied, and MarkNew comes last
    ''' so that Save inserts the record.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Skips SetDefaults; ForceDefaults is applied only when the flag is True, and either way the
    ''' record is marked new.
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
    ''' Builds the schema, applies defaults, then loads the row with this key; no MarkNew call is
    ''' made here.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column instead of the key, for example Columns.IDComponenteDordaZo
    ''' with a value of 12.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, and the guard in GetTableSchema makes repeat calls do no
    ''' rebuilding.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor  "

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema lazily for shared callers such as CreateQuery and the typed column
            ' properties, which may run before any record exists.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' Guarded so the table is described and registered with the provider once, not on every
        ' constructor call.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tbl As New TableSchema.Table("C_ComponenteFormacaoDordaZo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' Column order sets the indexes used by the typed column accessors: 0 is the key, 1 is
            ' FK_ComponenteFormacao, 2 is IDComponenteDordaZo.
            tbl.Columns = New TableSchema.TableColumnCollection()
            tbl.SchemaName = "dbo"
            'columns

            Dim colvarPkComponenteFormacaoDordaZo As New TableSchema.TableColumn(tbl)
            colvarPkComponenteFormacaoDordaZo.ColumnName = "PK_ComponenteFormacaoDordaZo"
            colvarPkComponenteFormacaoDordaZo.DataType = DbType.Int32
            colvarPkComponenteFormacaoDordaZo.MaxLength = 0
            ' The key is generated by the database, so Insert leaves it unset and only Update
            ' assigns it.
            colvarPkComponenteFormacaoDordaZo.AutoIncrement = True
            colvarPkComponenteFormacaoDordaZo.IsNullable = False
            colvarPkComponenteFormacaoDordaZo.IsPrimaryKey = True
            colvarPkComponenteFormacaoDordaZo.IsForeignKey = False
            colvarPkComponenteFormacaoDordaZo.IsReadOnly = False
            tbl.Columns.Add(colvarPkComponenteFormacaoDordaZo)

            Dim colvarFkComponenteFormacao As New TableSchema.TableColumn(tbl)
            colvarFkComponenteFormacao.ColumnName = "FK_ComponenteFormacao"
            colvarFkComponenteFormacao.DataType = DbType.Int32
            colvarFkComponenteFormacao.MaxLength = 0
            colvarFkComponenteFormacao.AutoIncrement = False
            ' FK_ComponenteFormacao and IDComponenteDordaZo are both required Int32 columns, and
            ' neither is flagged as a foreign key in this schema.
            colvarFkComponenteFormacao.IsNullable = False
            colvarFkComponenteFormacao.IsPrimaryKey = False
            colvarFkComponenteFormacao.IsForeignKey = False
            colvarFkComponenteFormacao.IsReadOnly = False
            tbl.Columns.Add(colvarFkComponenteFormacao)

            Dim colvarIDComponenteDordaZo As New TableSchema.TableColumn(tbl)
            colvarIDComponenteDordaZo.ColumnName = "IDComponenteDordaZo"
            colvarIDComponenteDordaZo.DataType = DbType.Int32
            colvarIDComponenteDordaZo.MaxLength = 0
            colvarIDComponenteDordaZo.AutoIncrement = False
            colvarIDComponenteDordaZo.IsNullable = False
            colvarIDComponenteDordaZo.IsPrimaryKey = False
            colvarIDComponenteDordaZo.IsForeignKey = False
            colvarIDComponenteDordaZo.IsReadOnly = False
            tbl.Columns.Add(colvarIDComponenteDordaZo)

            ' BaseSchema is assigned before the provider registration, so from here on the Schema
            ' property returns the finished table.
            BaseSchema = tbl
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ComponenteFormacaoDordaZo", tbl)
        End If

    End Sub

    Public Shared Function CreateQuery() As Query
        ' Returns a new Query over the shared schema on each call.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ComponenteFormacaoDordaZo")> _
    Public Property Pk_ComponenteFormacaoDordaZo() As Integer
        Get
            ' Every column in this table is non-nullable, so all three properties read plain
            ' Integer values and there is no HasValue companion.
            Return GetColumnValue(Of Integer)(Columns.Pk_ComponenteFormacaoDordaZo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ComponenteFormacaoDordaZo, value)
        End Set
    End Property

    <XmlAttribute("Fk_ComponenteFormacao")> _
    Public Property Fk_ComponenteFormacao() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_ComponenteFormacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ComponenteFormacao, value)
        End Set
    End Property

    <XmlAttribute("IDComponenteDordaZo")> _
    Public Property IDComponenteDordaZo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.IDComponenteDordaZo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDComponenteDordaZo, value)
        End Set
    End Property

#End Region


    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varFk_ComponenteFormacao As Integer, ByVal varIDComponenteDordaZo As Integer)
        ' The new record gets defaults and is marked new, so Save inserts it and the key comes
        ' from the database.
        Dim item As New ComponenteFormacaoDordaZo()

        item.Fk_ComponenteFormacao = varFk_ComponenteFormacao

        item.IDComponenteDordaZo = varIDComponenteDordaZo

        ' The user name given to Save comes from the web request when one exists, otherwise from
        ' the current thread's principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_ComponenteFormacaoDordaZo As Integer, ByVal varFk_ComponenteFormacao As Integer, ByVal varIDComponenteDordaZo As Integer)
        ' Nothing is read from the database first: every column is set from the arguments, so both
        ' integers must be passed with their intended values.
        Dim item As New ComponenteFormacaoDordaZo()

        item.Pk_ComponenteFormacaoDordaZo = varPk_ComponenteFormacaoDordaZo

        item.Fk_ComponenteFormacao = varFk_ComponenteFormacao

        item.IDComponenteDordaZo = varIDComponenteDordaZo

        ' With IsNew cleared, Save targets the existing row whose key is
        ' varPk_ComponenteFormacaoDordaZo instead of inserting a new one.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_ComponenteFormacaoDordaZoColumn() As TableSchema.TableColumn
        Get
            ' These positional accessors return the TableColumn objects themselves, carrying the
            ' type and nullability set in GetTableSchema, rather than the name strings held in
            ' Columns.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ComponenteFormacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property IDComponenteDordaZoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    Public Structure Columns
        ''' <summary>
        ''' Present because a Visual Basic structure needs at least one instance member; the names
        ''' themselves are Shared fields.
        ''' </summary>
        Dim x As Integer

        ''' <summary>
        ''' The strings keep the database spelling, with PK and FK in capitals; Filter looks up
        ''' properties ignoring case, so the difference from Pk_ and Fk_ does not matter there.
        ''' </summary>
        Public Shared Pk_ComponenteFormacaoDordaZo As String = "PK_ComponenteFormacaoDordaZo"
        Public Shared Fk_ComponenteFormacao As String = "FK_ComponenteFormacao"
        Public Shared IDComponenteDordaZo As String = "IDComponenteDordaZo"

    End Structure

#End Region

End Class
End Namespace
