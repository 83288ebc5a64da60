' Maps the dbo.D_TipoFalta table, with its four columns, onto an active-record type whose
' instances hold one row's values keyed by column name. Every constructor first calls SetSQLProps,
' which builds the table schema once and registers it with the "SubSonicProvider" provider. Only
' then does it mark the record new or load it, so column access always finds a schema. Typed
' properties read and write those values through the name strings in the nested Columns structure.
' The shared Insert and Update helpers fill a fresh record and save it under the current web or
' thread user name. The column helper properties index the schema by position, so they depend on
' the order in which GetTableSchema adds columns.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "Table Struct"
<Serializable()>
Public Class TipoFaltum
    Inherits SubSonic.ActiveRecord(Of TipoFaltum)

#Region ".ctors and Default Settings"

#Region " Design time initialization  "
    ''' <summary>
    ''' Builds the schema, applies the defaults and marks the record new, so a later Save inserts a
    ''' row rather than updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
#End Region

    ''' <summary>
    ''' With True the schema's column defaults are forced onto the record. With False no defaults
    ''' are applied at all, unlike the parameterless constructor. Either way the record is marked
    ''' new.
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
    ''' Loads the row whose primary key equals keyID into this instance instead of marking it new.
    ''' </summary>
    Public Sub New(ByVal keyID As [Object])
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching columnName against columnValue, so columnName should be one of the strings
    ''' in Columns.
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
    ''' Builds the schema lazily on first access, so shared callers such as CreateQuery and the
    ''' column helpers work before any instance exists.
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
        ' The guard makes the schema build run once per type, and later constructors reuse the
        ' stored BaseSchema.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_TipoFalta", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkTipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkTipoFalta.ColumnName = "PK_TipoFalta"
            colvarPkTipoFalta.DataType = DbType.Int32
            colvarPkTipoFalta.MaxLength = 0
            ' The key is auto-incremented, which is why Insert never sets Pk_TipoFalta and the
            ' database assigns it.
            colvarPkTipoFalta.AutoIncrement = True
            colvarPkTipoFalta.IsNullable = False
            colvarPkTipoFalta.IsPrimaryKey = True
            colvarPkTipoFalta.IsForeignKey = False
            colvarPkTipoFalta.IsReadOnly = False
            schema.Columns.Add(colvarPkTipoFalta)

            Dim colvarTipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoFalta.ColumnName = "TipoFalta"
            colvarTipoFalta.DataType = DbType.Int32
            colvarTipoFalta.MaxLength = 0
            colvarTipoFalta.AutoIncrement = False
            colvarTipoFalta.IsNullable = True
            colvarTipoFalta.IsPrimaryKey = False
            colvarTipoFalta.IsForeignKey = False
            colvarTipoFalta.IsReadOnly = False
            schema.Columns.Add(colvarTipoFalta)

            Dim colvarLetra As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarLetra.ColumnName = "Letra"
            colvarLetra.DataType = DbType.AnsiString
            colvarLetra.MaxLength = 50
            colvarLetra.AutoIncrement = False
            colvarLetra.IsNullable = True
            colvarLetra.IsPrimaryKey = False
            colvarLetra.IsForeignKey = False
            colvarLetra.IsReadOnly = False
            schema.Columns.Add(colvarLetra)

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


            ' BaseSchema is stored first, and the schema is then registered under the table name
            ' so the provider can resolve "D_TipoFalta" in later queries.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_TipoFalta", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region " Props "

    <XmlAttribute("Pk_TipoFalta")>
    Public Property Pk_TipoFalta() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_TipoFalta)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_TipoFalta, value)
        End Set
    End Property


    <XmlAttribute("TipoFalta")>
    Public Property TipoFalta() As Integer
        Get
            ' A null column reads as 0, so a stored 0 and a null look the same here;
            ' TipoFaltaHasValue tells them apart.
            Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoFalta)
            If temp.HasValue Then
                Return temp.Value
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.TipoFalta, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property TipoFaltaHasValue() As Boolean
        Get
            Return Not Me.GetColumnValue(Of Nullable(Of Integer))(Columns.TipoFalta) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim temp = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoFalta)
            ' False writes null. True writes 0 only when the column is currently null, so an
            ' existing value such as 3 is kept. For example, on a null column setting True makes
            ' TipoFalta read 0 and TipoFaltaHasValue read True.
            If value = False Then
                SetColumnValue(Columns.TipoFalta, Nothing)
            ElseIf value = True And temp Is Nothing Then
                SetColumnValue(Columns.TipoFalta, 0)
            End If
        End Set
    End Property


    <XmlAttribute("Letra")>
    Public Property Letra() As String
        Get
            Return GetColumnValue(Of String)(Columns.Letra)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Letra, value)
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

#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' These strings are the keys passed to GetColumnValue and SetColumnValue, so each must equal
    ''' the ColumnName given in GetTableSchema, including the upper-case "PK_" prefix.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' headers necessários para seleccionar um nomeado quando o nome coluna tem traços pelo meio
        Dim x As Integer
        Public Shared Pk_TipoFalta As String = "PK_TipoFalta"
        Public Shared TipoFalta As String = "TipoFalta"
        Public Shared Letra As String = "Letra"
        Public Shared Descricao As String = "Descricao"
    End Structure
#End Region

#Region " Typed Columns "

#End Region

#Region " Shared Query Methods "

    ''' <summary>
    ''' Runs a fresh query on each call and returns the TempoTipoFaltum rows whose Fk_TipoFalta
    ''' equals this record's key.
    ''' </summary>
    Public Function TempoTipoFalta() As TempoTipoFaltumCollection
        Return New TempoTipoFaltumCollection().Where(TempoTipoFaltum.Columns.Fk_TipoFalta, Pk_TipoFalta).Load()
    End Function

#End Region

#Region " Shared Insert "
    Public Shared Sub Insert(varTipoFalta As Integer, varLetra As String, varDescricao As String)
        Dim item As New TipoFaltum
        item.TipoFalta = varTipoFalta
        item.Letra = varLetra
        item.Descricao = varDescricao

        ' The name passed to Save comes from the web request's user when an HTTP context exists,
        ' and otherwise from the current thread's principal.
        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region " Shared Update "
    Public Shared Sub Update(varPk_TipoFalta As Integer, varTipoFalta As Integer, varLetra As String, varDescricao As String)
        Dim item As New TipoFaltum
        item.Pk_TipoFalta = varPk_TipoFalta
        item.TipoFalta = varTipoFalta
        item.Letra = varLetra
        item.Descricao = varDescricao
        ' Clearing IsNew makes Save update the row with key varPk_TipoFalta instead of inserting
        ' one. All three data columns are set from the arguments, so Update(5, 2, "A", "x") writes
        ' TipoFalta 2, Letra "A" and Descricao "x" to row 5.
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
    ''' Index 0 relies on PK_TipoFalta being the first column added in GetTableSchema, and the other
    ''' helpers use indexes 1 to 3 the same way. Reordering those Adds would change what each helper
    ''' returns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_TipoFaltaColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property TipoFaltaColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property LetraColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Sub SetPKValues()


    End Sub

#End Region

#Region " Deep Save "

    ''' <summary>
    ''' Calls only Save, so no related TempoTipoFaltum rows are saved with this record.
    ''' </summary>
    Public Sub DeepSave()
        Save()

    End Sub
#End Region

End Class
#End Region
End Namespace
