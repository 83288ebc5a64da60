' Maps the DocumentosSumariosProfissional table in the dbo schema, reached through the
' SubSonicProviderImagens provider, onto a SubSonic ActiveRecord entity that holds an attached
' file and its audit fields. GetTableSchema builds the shared table schema, stores it in
' BaseSchema and registers it with the provider. Each constructor runs it first, and the Schema
' accessor runs it whenever no schema is held, so queries and column lookups work before any row
' is touched. Typed properties read and write values by the names in the Columns structure, and
' nullable columns get substitute values plus HasValue flags. The shared Insert and Update helpers
' fill a fresh entity and save it under the current web or thread user name.
Option Explicit On
Option Strict Off

Imports SubSonic
Imports SubSonic.Utilities
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace DALIMAGENS
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the DocumentosSumariosProfissional table.
    ''' </summary>
    <Serializable()> _
    Public Class DocumentosSumariosProfissional
        Inherits ActiveRecord(Of DocumentosSumariosProfissional)
#Region "Constructors"
        ''' <summary>
        ''' Blank record for inserting. The schema comes first, then column defaults, then MarkNew,
        ''' so that a later Save inserts instead of updating.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' ForceDefaults applies database defaults only when useDatabaseDefaults is True. With
        ''' False no defaults are set at all, unlike the parameterless constructor, but the record
        ''' is still marked new.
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
        ''' Loads an existing row by its primary key value. The schema has to exist before LoadByKey
        ''' can build its query, which is why SetSQLProps runs first.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by the value of one named column. columnName is matched against the database
        ''' column names, such as those held in Columns.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared entry point that every constructor, and Schema when needed, uses to make sure the
        ''' table schema exists before anything else runs.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region
#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Lazily built shared schema. CreateQuery and the typed column accessors all go through
        ''' it, so they work even if no instance has ever been constructed.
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
        ''' The IsSchemaInitialized guard makes every call after the first do nothing. Columns are
        ''' added in a fixed order, and the typed column accessors further down read them back by
        ''' position 0 to 8. Inserting, removing or reordering an Add therefore shifts every later
        ''' index.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("DocumentosSumariosProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkDocumentoSumarioProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' Identity key at position 0. Because AutoIncrement is True, the database assigns
                ' the value on insert.
                colvarPkDocumentoSumarioProfissional.ColumnName = "PK_DocumentoSumarioProfissional"
                colvarPkDocumentoSumarioProfissional.DataType = DbType.Int32
                colvarPkDocumentoSumarioProfissional.MaxLength = 0
                colvarPkDocumentoSumarioProfissional.AutoIncrement = True
                colvarPkDocumentoSumarioProfissional.IsNullable = False
                colvarPkDocumentoSumarioProfissional.IsPrimaryKey = True
                colvarPkDocumentoSumarioProfissional.IsForeignKey = False
                colvarPkDocumentoSumarioProfissional.IsReadOnly = False
                schema.Columns.Add(colvarPkDocumentoSumarioProfissional)

                Dim colvarFkSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkSumario.ColumnName = "FK_Sumario"
                colvarFkSumario.DataType = DbType.Int32
                colvarFkSumario.MaxLength = 0
                colvarFkSumario.AutoIncrement = False
                ' Nullable int at position 1. The Fk_Sumario property turns a database null into
                ' 0, so Fk_SumarioHasValue is the only way to tell null apart from a stored 0.
                colvarFkSumario.IsNullable = True
                colvarFkSumario.IsPrimaryKey = False
                colvarFkSumario.IsForeignKey = False
                colvarFkSumario.IsReadOnly = False
                schema.Columns.Add(colvarFkSumario)

                Dim colvarNomeFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNomeFicheiro.ColumnName = "NomeFicheiro"
                colvarNomeFicheiro.DataType = DbType.AnsiString
                ' 255 here, 500 for Descricao and 50 for the user-name columns are the character
                ' limits recorded for these ANSI text columns.
                colvarNomeFicheiro.MaxLength = 255
                colvarNomeFicheiro.AutoIncrement = False
                colvarNomeFicheiro.IsNullable = True
                colvarNomeFicheiro.IsPrimaryKey = False
                colvarNomeFicheiro.IsForeignKey = False
                colvarNomeFicheiro.IsReadOnly = False
                schema.Columns.Add(colvarNomeFicheiro)

                Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
                colvarDescricao.MaxLength = 500
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False
                schema.Columns.Add(colvarDescricao)

                Dim colvarDocumento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDocumento.ColumnName = "Documento"
                colvarDocumento.DataType = DbType.Binary
                ' 2147483647 is Int32.MaxValue, so no practical length limit is recorded for the
                ' binary file content.
                colvarDocumento.MaxLength = 2147483647
                colvarDocumento.AutoIncrement = False
                colvarDocumento.IsNullable = True
                colvarDocumento.IsPrimaryKey = False
                colvarDocumento.IsForeignKey = False
                colvarDocumento.IsReadOnly = False
                schema.Columns.Add(colvarDocumento)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                ' CreatedOn and ModifiedOn may be null in the table; their properties report a
                ' null as 1 January 1900.
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)

                ' Stored in BaseSchema so that Schema returns it without rebuilding, and then
                ' registered so that queries through the provider can find the table by name.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProviderImagens").AddSchema("DocumentosSumariosProfissional", schema)
            End If
        End Sub

        ''' <summary>
        ''' Starts a query against this table's schema, for example to hand to the controller's
        ''' FetchByQuery.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region
#Region "Props"
        <XmlAttribute("Pk_DocumentoSumarioProfissional")> _
        Public Property Pk_DocumentoSumarioProfissional() As Int32
            Get
                ' The key column is not nullable, so it is read as a plain Int32 with no null
                ' handling.
                Return GetColumnValue(Of Int32)(Columns.Pk_DocumentoSumarioProfissional)
            End Get
            Set(ByVal value As Int32)
                SetColumnValue(Columns.Pk_DocumentoSumarioProfissional, value)
            End Set
        End Property

        <XmlAttribute("Fk_Sumario")> _
        Public Property Fk_Sumario() As Int32
            Get
                ' Read as Nullable so that a database null does not break the conversion. A null
                ' comes back as 0, which looks the same as a stored 0.
                Dim tmpValue As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Sumario)
                If tmpValue Is Nothing Then
                    Return 0
                Else
                    Return tmpValue
                End If
            End Get
            Set(ByVal value As Int32)
                ' The setter always stores a value, so this property can never set the column back
                ' to null; use Fk_SumarioHasValue = False for that.
                SetColumnValue(Columns.Fk_Sumario, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_SumarioHasValue() As Boolean
            Get
                ' True only when the column holds a non-null value, and that includes 0.
                If GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Sumario) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False clears the column to null. True writes 0 only when the column is null, so
                ' an existing value such as 42 stays 42.
                Dim val As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Sumario)
                If value = False Then
                    SetColumnValue(Columns.Fk_Sumario, Nothing)
                ElseIf value = True And Not val.HasValue Then
                    SetColumnValue(Columns.Fk_Sumario, 0)
                End If
            End Set
        End Property


        <XmlAttribute("NomeFicheiro")> _
        Public Property NomeFicheiro() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeFicheiro)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeFicheiro, value)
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

        <XmlAttribute("Documento")> _
        Public Property Documento() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.Documento)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.Documento, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' A null date comes back as 1900-01-01, so a stored 1900-01-01 and a null look
                ' identical here; CreatedOnHasValue tells them apart.
                Dim tmpValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If tmpValue Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return tmpValue
                End If
            End Get
            Set(ByVal value As DateTime)
                ' Always writes a value; the column can only become null through CreatedOnHasValue
                ' = False.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rule as Fk_SumarioHasValue. False nulls the column, while True writes
                ' 1900-01-01 only when the column is null and otherwise keeps the current date.
                Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value = True And Not val.HasValue Then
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
                ' Same null-to-1900-01-01 mapping as CreatedOn, with ModifiedOnHasValue as the way
                ' to tell null apart.
                Dim tmpValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If tmpValue Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return tmpValue
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False nulls ModifiedOn; True writes 1900-01-01 only over a null.
                Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value = True And Not val.HasValue Then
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
#Region "Public Methods "
        ''' <summary>
        ''' Saves a new row in one call. The parameterless constructor marks the entity new, so Save
        ''' inserts and the database generates the key. Every column is assigned from the arguments,
        ''' so through this route Fk_Sumario and both dates are never null; an argument of 0 or
        ''' 1900-01-01 is stored as that value.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Sumario As Int32, ByVal varNomeFicheiro As String, ByVal varDescricao As String, ByVal varDocumento As Byte(), ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New DocumentosSumariosProfissional()
            item.Fk_Sumario = varFk_Sumario
            item.NomeFicheiro = varNomeFicheiro
            item.Descricao = varDescricao
            item.Documento = varDocumento
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Save receives the web request's user name when an HTTP context exists, and the
            ' current thread principal's name otherwise, so the same helper serves both web and
            ' non-web callers.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes to the row identified by varPk_DocumentoSumarioProfissional without loading it
        ''' first. Nothing is read back, so callers must pass every value they want kept, CreatedOn
        ''' and CreatedBy included.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_DocumentoSumarioProfissional As Int32, ByVal varFk_Sumario As Int32, ByVal varNomeFicheiro As String, ByVal varDescricao As String, ByVal varDocumento As Byte(), ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New DocumentosSumariosProfissional()
            item.Pk_DocumentoSumarioProfissional = varPk_DocumentoSumarioProfissional
            item.Fk_Sumario = varFk_Sumario
            item.NomeFicheiro = varNomeFicheiro
            item.Descricao = varDescricao
            item.Documento = varDocumento
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Clearing IsNew after the values are set makes Save treat the entity as an existing
            ' row, keyed by the primary key, rather than inserting it.
            item.IsNew = False
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region
#Region "Typed Columns"
        ''' <summary>
        ''' These positions mirror the Add order in GetTableSchema: 0 is the key, 1 is FK_Sumario,
        ''' and so on up to 8 for ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property Pk_DocumentoSumarioProfissionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        ''' <summary>
        ''' Index 4 is Documento because it was the fifth column added.
        ''' </summary>
        Public Shared ReadOnly Property DocumentoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property
#End Region
#Region "Table Struct"
        ''' <summary>
        ''' Column names used by GetColumnValue and SetColumnValue. Each string must equal the
        ''' ColumnName set in GetTableSchema; for example the key is
        ''' "PK_DocumentoSumarioProfissional" with a capital PK, even though the property is spelled
        ''' Pk_.
        ''' </summary>
        Public Structure Columns

            Dim x As Int32
            Public Shared Pk_DocumentoSumarioProfissional As String = "PK_DocumentoSumarioProfissional"
            Public Shared Fk_Sumario As String = "FK_Sumario"
            Public Shared NomeFicheiro As String = "NomeFicheiro"
            Public Shared Descricao As String = "Descricao"
            Public Shared Documento As String = "Documento"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"

        End Structure
#End Region


    End Class
End Namespace
