' Maps one table row onto a SubSonic active record, with a schema built once and shared by every
' instance that describes three Int32 columns. The instance properties read and write values
' through column-name strings held in the Columns structure. Every constructor first makes sure
' the schema exists. It then either applies defaults and marks the record new, or loads it by key
' or by one column's value. The shared Insert and Update helpers build a record, set its fields
' and save it under the web request's user name, or under the thread principal's name outside a
' web request.
Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
    ''' <summary>
    ''' Active record for one row of dbo.C_GrupoOpcaoDisciplinarDordaZo. It links a disciplinary
    ''' option group (FK_GrupoOpcaoDisciplinar) to its DordaZo group number (IdGrupoDisciplinarDordaZo).
    ''' </summary>
    <Serializable()> _
    Public Class GrupoOpcaoDisciplinarDordaZo

        Inherits SubSonic.ActiveRecord(Of GrupoOpcaoDisciplinarDordaZo)


#Region ".ctors and Default Settings"

        ''' <summary>
        ''' SetSQLProps runs before SetDefaults so the schema is in place when defaults are applied.
        ''' MarkNew makes a later Save insert a row rather than update one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With True, the database defaults are forced. With False, no defaults are applied at all,
        ''' unlike the parameterless constructor, which always calls SetDefaults.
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
        ''' keyID is matched against the primary key PK_GrupoOpcaoDisciplinarDordaZo.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            ' There is no MarkNew here, so the record's new or existing state is left to what
            ' LoadByKey finds.
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' columnName should be one of the strings in Columns, because LoadByParam matches it
        ''' against the schema's column names.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema Accessor"

        ''' <summary>
        ''' BaseSchema is built lazily here, so the shared Column accessors and CreateQuery work
        ''' even before any instance has been constructed.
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
            ' This guard means the table description is built only once. Later calls, including
            ' those from every constructor, reuse BaseSchema.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As New TableSchema.Table("C_GrupoOpcaoDisciplinarDordaZo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection
                schemaTable.SchemaName = "dbo"
                'columns
                Dim colvarPkGrupoOpcaoDisciplinarDordaZo As New TableSchema.TableColumn(schemaTable)
                colvarPkGrupoOpcaoDisciplinarDordaZo.ColumnName = "PK_GrupoOpcaoDisciplinarDordaZo"
                colvarPkGrupoOpcaoDisciplinarDordaZo.DataType = DbType.Int32
                colvarPkGrupoOpcaoDisciplinarDordaZo.MaxLength = 0
                ' The database assigns this key, which is why Insert never sets
                ' Pk_GrupoOpcaoDisciplinarDordaZo.
                colvarPkGrupoOpcaoDisciplinarDordaZo.AutoIncrement = True
                colvarPkGrupoOpcaoDisciplinarDordaZo.IsNullable = False
                colvarPkGrupoOpcaoDisciplinarDordaZo.IsPrimaryKey = True
                colvarPkGrupoOpcaoDisciplinarDordaZo.IsForeignKey = False
                colvarPkGrupoOpcaoDisciplinarDordaZo.IsReadOnly = False
                ' The order of these Add calls fixes the indexes the Column properties read: 0 is
                ' the key, 1 is FK_GrupoOpcaoDisciplinar and 2 is IdGrupoDisciplinarDordaZo.
                schemaTable.Columns.Add(colvarPkGrupoOpcaoDisciplinarDordaZo)

                Dim colvarFkGrupoOpcaoDisciplinar As New TableSchema.TableColumn(schemaTable)
                colvarFkGrupoOpcaoDisciplinar.ColumnName = "FK_GrupoOpcaoDisciplinar"
                colvarFkGrupoOpcaoDisciplinar.DataType = DbType.Int32
                colvarFkGrupoOpcaoDisciplinar.MaxLength = 0
                colvarFkGrupoOpcaoDisciplinar.AutoIncrement = False
                colvarFkGrupoOpcaoDisciplinar.IsNullable = False
                colvarFkGrupoOpcaoDisciplinar.IsPrimaryKey = False
                colvarFkGrupoOpcaoDisciplinar.IsForeignKey = False
                colvarFkGrupoOpcaoDisciplinar.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkGrupoOpcaoDisciplinar)

                Dim colvarIdGrupoDisciplinarDordaZo As New TableSchema.TableColumn(schemaTable)
                colvarIdGrupoDisciplinarDordaZo.ColumnName = "IdGrupoDisciplinarDordaZo"
                colvarIdGrupoDisciplinarDordaZo.DataType = DbType.Int32
                colvarIdGrupoDisciplinarDordaZo.MaxLength = 0
                colvarIdGrupoDisciplinarDordaZo.AutoIncrement = False
                colvarIdGrupoDisciplinarDordaZo.IsNullable = False
                colvarIdGrupoDisciplinarDordaZo.IsPrimaryKey = False
                colvarIdGrupoDisciplinarDordaZo.IsForeignKey = False
                colvarIdGrupoDisciplinarDordaZo.IsReadOnly = False
                schemaTable.Columns.Add(colvarIdGrupoDisciplinarDordaZo)

                ' BaseSchema is set before the schema is registered, so Schema returns the same
                ' table object the provider holds.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("C_GrupoOpcaoDisciplinarDordaZo", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' The query goes through the Schema property, so calling this first also triggers the
        ''' schema build.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        <XmlAttribute("Pk_GrupoOpcaoDisciplinarDordaZo")> _
        Public Property Pk_GrupoOpcaoDisciplinarDordaZo() As Integer
            Get
                ' The value is looked up by the name in Columns, and that name must equal the
                ' ColumnName given in GetTableSchema or the lookup fails.
                Return GetColumnValue(Of Integer)(Columns.Pk_GrupoOpcaoDisciplinarDordaZo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_GrupoOpcaoDisciplinarDordaZo, value)
            End Set
        End Property

        <XmlAttribute("Fk_GrupoOpcaoDisciplinar")> _
        Public Property Fk_GrupoOpcaoDisciplinar() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_GrupoOpcaoDisciplinar)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_GrupoOpcaoDisciplinar, value)
            End Set
        End Property

        <XmlAttribute("IdGrupoDisciplinarDordaZo")> _
        Public Property IdGrupoDisciplinarDordaZo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.IdGrupoDisciplinarDordaZo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.IdGrupoDisciplinarDordaZo, value)
            End Set
        End Property

#End Region

#Region "Inserts"
        ''' <summary>
        ''' The parameterless constructor marks the item new, so Save inserts it and the database
        ''' fills in the auto-increment key.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_GrupoOpcaoDisciplinar As Integer, ByVal varIdGrupoDisciplinarDordaZo As Integer)
            Dim item As New GrupoOpcaoDisciplinarDordaZo()

            item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
            item.IdGrupoDisciplinarDordaZo = varIdGrupoDisciplinarDordaZo

            ' HttpContext.Current is Nothing outside an ASP.NET request, so in that case the name
            ' comes from the thread's principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub
#End Region

#Region "Updates"
        ''' <summary>
        ''' All three values are written, so for example Update(5, 12, 3) sets the row whose key is
        ''' 5 to FK 12 and DordaZo id 3, without reading the row first.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_GrupoOpcaoDisciplinarDordaZo As Integer, ByVal varFk_GrupoOpcaoDisciplinar As Integer, ByVal varIdGrupoDisciplinarDordaZo As Integer)
            Dim item As New GrupoOpcaoDisciplinarDordaZo()

            item.Pk_GrupoOpcaoDisciplinarDordaZo = varPk_GrupoOpcaoDisciplinarDordaZo
            item.Fk_GrupoOpcaoDisciplinar = varFk_GrupoOpcaoDisciplinar
            item.IdGrupoDisciplinarDordaZo = varIdGrupoDisciplinarDordaZo

            ' The constructor called MarkNew, so without this line Save would insert a new row
            ' instead of updating the row with the given key.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Index 0 holds the key only because it is the first column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_GrupoOpcaoDisciplinarDordaZoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_GrupoOpcaoDisciplinarColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property IdGrupoDisciplinarDordaZoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        ''' <summary>
        ''' These strings connect the property accessors and LoadByParam to the schema. Each value
        ''' must match the ColumnName set for its column.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            Public Shared Pk_GrupoOpcaoDisciplinarDordaZo As String = "PK_GrupoOpcaoDisciplinarDordaZo"
            Public Shared Fk_GrupoOpcaoDisciplinar As String = "FK_GrupoOpcaoDisciplinar"
            Public Shared IdGrupoDisciplinarDordaZo As String = "IdGrupoDisciplinarDordaZo"
        End Structure
#End Region

    End Class
End Namespace
