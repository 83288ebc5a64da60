' Maps the dbo.D_ConcelhosMISI table for SubSonic. ConcelhosMISI is an active record whose typed
' properties read and write column values by the names held in its Columns structure, and
' ConcelhosMISICollection holds lists of those records. GetTableSchema builds the table schema
' once, stores it in BaseSchema and registers it with the SubSonicProvider. Each constructor and
' the Schema property call it first, so column lookups and queries can find the schema. The shared
' Insert and Update save under the current web user's name, or under the thread principal's name
' when there is no web request.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ConcelhosMISI class.
''' </summary>
<Serializable()> _
Public Class ConcelhosMISICollection
    Inherits ActiveList(Of ConcelhosMISI, ConcelhosMISICollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Removes, in place, each record that fails an equality condition in the collection's where
    ''' list, then returns the same collection. The property is found by column name without regard
    ''' to case.
    ''' </summary>
    Public Function Filter() As ConcelhosMISICollection
        ' Walks from the last index down so that a removal never shifts the items still to be
        ' visited. With three items, removing index 2 leaves indexes 1 and 0 where they were.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ConcelhosMISI = Me(i)
            For Each wa As Where In wheres
                Dim match As Boolean = False

                Dim pi As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(wa.ColumnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only Equals conditions can remove a record. Any other comparison leaves
                    ' match False, so such a condition keeps every record.
                    Select Case wa.Comparison
                        Case Comparison.Equals
                            ' Here match means the record fails the condition: it turns True when
                            ' the values differ. For example, a Where on IDDordazo = 5 marks a
                            ' record that holds 7 for removal.
                            If Not Object.Equals(val, wa.ParameterValue) Then
                                match = True
                            End If
                    End Select
                End If
                If match Then
                    Me.Remove(item)
                    ' One failed condition is enough to remove a record, so its remaining
                    ' conditions are skipped.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
''' <summary>
''' This is an ActiveRecord class which wraps the D_ConcelhosMISI table.
''' </summary>
<Serializable()> _
Public Class ConcelhosMISI
    Inherits ActiveRecord(Of ConcelhosMISI)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' A new record gets the class defaults from SetDefaults and is marked new, so a later Save
    ''' inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one skips SetDefaults. True applies the database
    ''' defaults through ForceDefaults; False applies no defaults at all.
    ''' </summary>
    Public Sub New(useDatabaseDefaults As Boolean)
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
    ''' Loads the row whose primary key equals keyID instead of marking the record new.
    ''' </summary>
    Public Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column and value rather than by the key. columnName should be one of
    ''' the Columns names.
    ''' </summary>
    Public Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Runs at the start of every constructor and from Schema, so the schema exists before any
    ''' column value is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Lazy path for shared callers such as CreateQuery and the column accessors, which may
            ' run before any instance has been constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()
        ' Builds the schema only once; later calls do nothing while IsSchemaInitialized reports it
        ' is built.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As New TableSchema.Table("D_ConcelhosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkConcelhosMISI As New TableSchema.TableColumn(schemaTable)
            colvarPkConcelhosMISI.ColumnName = "PK_ConcelhosMISI"
            colvarPkConcelhosMISI.DataType = DbType.Int32
            colvarPkConcelhosMISI.MaxLength = 0
            ' The key is AutoIncrement, so the database assigns it on insert. Insert below never
            ' sets it, while Update must supply it.
            colvarPkConcelhosMISI.AutoIncrement = True
            colvarPkConcelhosMISI.IsNullable = False
            colvarPkConcelhosMISI.IsPrimaryKey = True
            colvarPkConcelhosMISI.IsForeignKey = False
            colvarPkConcelhosMISI.IsReadOnly = False

            schemaTable.Columns.Add(colvarPkConcelhosMISI)

            Dim colvarCodConc As New TableSchema.TableColumn(schemaTable)
            colvarCodConc.ColumnName = "CodConc"
            colvarCodConc.DataType = DbType.AnsiString
            ' AnsiString with MaxLength 50, so CodConc holds at most 50 single-byte characters.
            ' Concelho and ConcelhoAscii allow 255.
            colvarCodConc.MaxLength = 50
            colvarCodConc.AutoIncrement = False
            colvarCodConc.IsNullable = True
            colvarCodConc.IsPrimaryKey = False
            colvarCodConc.IsForeignKey = False
            colvarCodConc.IsReadOnly = False

            schemaTable.Columns.Add(colvarCodConc)

            Dim colvarConcelho As New TableSchema.TableColumn(schemaTable)
            colvarConcelho.ColumnName = "Concelho"
            colvarConcelho.DataType = DbType.AnsiString
            colvarConcelho.MaxLength = 255
            colvarConcelho.AutoIncrement = False
            colvarConcelho.IsNullable = True
            colvarConcelho.IsPrimaryKey = False
            colvarConcelho.IsForeignKey = False
            colvarConcelho.IsReadOnly = False

            schemaTable.Columns.Add(colvarConcelho)

            Dim colvarConcelhoAscii As New TableSchema.TableColumn(schemaTable)
            colvarConcelhoAscii.ColumnName = "ConcelhoAscii"
            colvarConcelhoAscii.DataType = DbType.AnsiString
            colvarConcelhoAscii.MaxLength = 255
            colvarConcelhoAscii.AutoIncrement = False
            colvarConcelhoAscii.IsNullable = True
            colvarConcelhoAscii.IsPrimaryKey = False
            colvarConcelhoAscii.IsForeignKey = False
            colvarConcelhoAscii.IsReadOnly = False

            schemaTable.Columns.Add(colvarConcelhoAscii)

            Dim colvarIDDordazo As New TableSchema.TableColumn(schemaTable)
            colvarIDDordazo.ColumnName = "IDDordazo"
            colvarIDDordazo.DataType = DbType.Int32
            colvarIDDordazo.MaxLength = 0
            colvarIDDordazo.AutoIncrement = False
            ' Because the column is nullable, the IDDordazo property reads it as Integer? and the
            ' IDDordazoHasValue property exists.
            colvarIDDordazo.IsNullable = True
            colvarIDDordazo.IsPrimaryKey = False
            colvarIDDordazo.IsForeignKey = False
            colvarIDDordazo.IsReadOnly = False

            schemaTable.Columns.Add(colvarIDDordazo)

            ' BaseSchema is set here and is what Schema returns from then on. The provider
            ' registration below lets queries resolve the table by name.
            BaseSchema = schemaTable
            'add this schema to the provider
            '.. so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ConcelhosMISI", schemaTable)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        ' Builds a query over this table. Schema ensures the table is registered first.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ConcelhosMISI")> _
    Public Property Pk_ConcelhosMISI As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ConcelhosMISI)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_ConcelhosMISI, value)
        End Set
    End Property

    <XmlAttribute("CodConc")> _
    Public Property CodConc As String
        Get
            Return GetColumnValue(Of String)(Columns.CodConc)
        End Get
        Set(value As String)
            SetColumnValue(Columns.CodConc, value)
        End Set
    End Property

    <XmlAttribute("Concelho")> _
    Public Property Concelho As String
        Get
            Return GetColumnValue(Of String)(Columns.Concelho)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Concelho, value)
        End Set
    End Property

    <XmlAttribute("ConcelhoAscii")> _
    Public Property ConcelhoAscii As String
        Get
            Return GetColumnValue(Of String)(Columns.ConcelhoAscii)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ConcelhoAscii, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL in the database reads as 0. Use IDDordazoHasValue to tell NULL from a stored 0.
    ''' </summary>
    <XmlAttribute("IDDordazo")> _
    Public Property IDDordazo As Integer
        Get
            Return GetColumnValue(Of Integer?)(Columns.IDDordazo).GetValueOrDefault
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.IDDordazo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDDordazoHasValue As Boolean
        Get
            ' True only when the stored column value is not NULL. A stored 0 counts as a value.
            If GetColumnValue(Of Integer?)(Columns.IDDordazo) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim colValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazo)
            ' Setting False writes NULL to the column.
            If Not value Then
                SetColumnValue(Columns.IDDordazo, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.IDDordazo, 0)
            End If
        End Set
    End Property

#End Region

#Region "Misc Code"

    ''' <summary>
    ''' IDDordazo is an Integer parameter, so inserted rows always get a value and never NULL.
    ''' </summary>
    Public Shared Sub Insert(varCodConc As String, varConcelho As String, varConcelhoAscii As String, varIDDordazo As Integer)
        Dim item As New ConcelhosMISI()

        item.CodConc = varCodConc

        item.Concelho = varConcelho

        item.ConcelhoAscii = varConcelhoAscii

        item.IDDordazo = varIDDordazo

        ' Records the saving user's name: the web request user when a request is active, otherwise
        ' the current thread principal.
        item.Save(If(System.Web.HttpContext.Current Is Nothing, System.Threading.Thread.CurrentPrincipal.Identity.Name, System.Web.HttpContext.Current.User.Identity.Name))
    End Sub

    Public Shared Sub Update(varPk_ConcelhosMISI As Integer, varCodConc As String, varConcelho As String, varConcelhoAscii As String, varIDDordazo As Integer)
        ' Starts from the same defaults as a new record. The values assigned next overwrite every
        ' mapped column.
        Dim item As New ConcelhosMISI()


        ' The key chooses which row Save updates; it must name an existing row.
        item.Pk_ConcelhosMISI = varPk_ConcelhosMISI

        item.CodConc = varCodConc

        item.Concelho = varConcelho

        item.ConcelhoAscii = varConcelhoAscii

        item.IDDordazo = varIDDordazo

        ' Clearing IsNew makes Save update the row with varPk_ConcelhosMISI instead of inserting a
        ' new row. It is set after the properties, just before Save.
        item.IsNew = False
        item.Save(If(System.Web.HttpContext.Current Is Nothing, System.Threading.Thread.CurrentPrincipal.Identity.Name, System.Web.HttpContext.Current.User.Identity.Name))
    End Sub

#End Region

#Region "Schema Accessor"

    ''' <summary>
    ''' The indexes must match the order in which GetTableSchema adds the columns. For example, 0 is
    ''' PK_ConcelhosMISI and 4 is IDDordazo.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ConcelhosMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodConcColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property ConcelhoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property ConcelhoAsciiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property IDDordazoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    Public Structure Columns
        Public x As Integer
        ''' <summary>
        ''' These strings are the column names that the Props getters and setters pass to
        ''' GetColumnValue and SetColumnValue. They must equal the ColumnName values set in
        ''' GetTableSchema.
        ''' </summary>
        Public Shared Pk_ConcelhosMISI As String = "PK_ConcelhosMISI"
        Public Shared CodConc As String = "CodConc"
        Public Shared Concelho As String = "Concelho"
        Public Shared ConcelhoAscii As String = "ConcelhoAscii"
        Public Shared IDDordazo As String = "IDDordazo"
    End Structure

#End Region

End Class
End Namespace
