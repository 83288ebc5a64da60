' Maps the dbo.D_Versao table to an active-record object. The table's schema is built once from
' column descriptions and registered with the "SubSonicProvider" data provider, and every
' constructor, query and column accessor reaches it through Schema or SetSQLProps first. Typed
' properties read and write column values by the names in the Columns structure, turning nullable
' database values into plain Integer and DateTime values with companion HasValue flags. The shared
' Insert and Update methods fill a fresh record from their arguments and save it under the name of
' the current web user or, outside a web request, the current thread principal.
Option Explicit On 

Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_Versao table.
    ''' </summary>
    <Serializable()> _
    Public Class Versao
        Inherits ActiveRecord(Of Versao)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record. The schema comes first, then the in-code defaults, then
        ''' MarkNew so that a later Save inserts a row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub


        ''' <summary>
        ''' With useDatabaseDefaults True, ForceDefaults is applied instead of SetDefaults; with
        ''' False neither default step runs. Both paths still mark the record as new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Applies the inherited SetDefaults. Three constructors call it before they either mark
        ''' the record new or load a row.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the existing row whose primary key equals keyID. Unlike the parameterless
        ''' constructor, it does not call MarkNew itself.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the row found by matching columnName against columnValue. The name is a database
        ''' column name, such as the values held in Columns.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor and the Schema property call this first. Repeat calls do nothing once
        ''' GetTableSchema sees the schema is initialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema on first use, so shared callers such as CreateQuery and the column
        ''' accessors work even before any record has been constructed.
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
        ''' Adds columns in a fixed order: PK_Versao, FK_Escola, Versao, CreatedOn, CreatedBy,
        ''' ModifiedOn, ModifiedBy. The positional accessors near the end of the class read
        ''' Columns(0) to Columns(6) in that order, so inserting or reordering a column here shifts
        ''' all of them.
        ''' </summary>
        Private Shared Sub GetTableSchema()

            ' Keeps the table from being built and registered with the provider more than once.
            If Not IsSchemaInitialized Then

                'Schema declaration
                Dim schemaTable As New TableSchema.Table("D_Versao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"

                ' The key is auto-incremented, so Insert leaves Pk_Versao unset and only Update
                ' assigns it.
                Dim colvarPk_Versao As New TableSchema.TableColumn(schemaTable)
                colvarPk_Versao.ColumnName = "PK_Versao"
                colvarPk_Versao.DataType = DbType.Int32
                colvarPk_Versao.MaxLength = 0
                colvarPk_Versao.AutoIncrement = True
                colvarPk_Versao.IsNullable = False
                colvarPk_Versao.IsPrimaryKey = True
                colvarPk_Versao.IsForeignKey = False
                colvarPk_Versao.IsReadOnly = False
                schemaTable.Columns.Add(colvarPk_Versao)

                ' FK_Escola is nullable and is not flagged as a foreign key in this schema. The
                ' Fk_Escola property reports a null here as 0.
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

                Dim colvarVersaoX As New TableSchema.TableColumn(schemaTable)
                ' The database column is named Versao, while the matching property and Columns
                ' field are called VersaoX.
                colvarVersaoX.ColumnName = "Versao"
                colvarVersaoX.DataType = DbType.AnsiString
                colvarVersaoX.MaxLength = 50
                colvarVersaoX.AutoIncrement = False
                colvarVersaoX.IsNullable = True
                colvarVersaoX.IsPrimaryKey = False
                colvarVersaoX.IsForeignKey = False
                colvarVersaoX.IsReadOnly = False
                schemaTable.Columns.Add(colvarVersaoX)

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

                ' BaseSchema is assigned before registration, so from here on Schema returns this
                ' table without rebuilding it.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_Versao", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new query bound to this table's schema, building the schema first if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        <XmlAttribute("Pk_Versao")> _
        Public Property Pk_Versao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Versao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Versao, value)
            End Set
        End Property

        ''' <summary>
        ''' A database null reads as 0, so a stored 0 and a missing value look the same here. Check
        ''' Fk_EscolaHasValue to tell them apart.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_Escola).GetValueOrDefault()
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting False writes a database null. Setting True writes 0 only when the column is
        ''' currently null; an existing value such as 7 is kept unchanged.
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
        ''' Serialized under the attribute name VersaoX, although the column it holds is Versao.
        ''' </summary>
        <XmlAttribute("VersaoX")> _
        Public Property VersaoX() As String
            Get
                Return GetColumnValue(Of String)(Columns.VersaoX)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.VersaoX, value)
            End Set
        End Property

        ''' <summary>
        ''' A null CreatedOn reads as the fixed fallback date built in this getter, which the
        ''' HasValue setter below also writes. Test CreatedOnHasValue rather than comparing against
        ''' that date.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Return GetColumnValue(Of DateTime?)(Columns.CreatedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as Fk_EscolaHasValue: False stores null, and True fills a null
        ''' with the fallback date while keeping any existing date.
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
                ' A null reads as the same fallback date that CreatedOn uses.
                Return GetColumnValue(Of DateTime?)(Columns.ModifiedOn).GetValueOrDefault(New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears ModifiedOn to null; True sets the fallback date only when the column is
        ''' currently null.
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
        ''' Inserts one row. The constructor marks the record new, so Save inserts it and the
        ''' database assigns Pk_Versao. Because the parameters are not nullable, FK_Escola and both
        ''' dates are always stored with a value and never as null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varVersaoX As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New Versao()

            item.Fk_Escola = varFk_Escola

            item.VersaoX = varVersaoX

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy
            ' Inside a web request, the name passed to Save is the request user's identity name;
            ' otherwise it is the current thread principal's identity name.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Sets every column of the row keyed by varPk_Versao from the arguments. Nothing is read
        ''' from the database first, so callers must pass every value they want kept.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Versao As Integer, ByVal varFk_Escola As Integer, ByVal varVersaoX As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New Versao()

            item.Pk_Versao = varPk_Versao

            item.Fk_Escola = varFk_Escola

            item.VersaoX = varVersaoX

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Clearing IsNew makes Save treat the record as an existing row with the key set
            ' above, rather than as a new row to insert.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Columns Struct"
        Public Shared ReadOnly Property Pk_VersaoColumn() As TableSchema.TableColumn
            Get
                ' Index 0 is correct only while PK_Versao is the first column added in
                ' GetTableSchema; the same rule holds for indexes 1 to 6 below.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoXColumn() As TableSchema.TableColumn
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
        ''' Holds the database column names used by the property getters and setters. Field names
        ''' follow the properties, while the values follow the database; for example, VersaoX holds
        ''' "Versao".
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member; the shared name
            ''' fields alone would not compile.
            ''' </summary>
            Public x As Integer
            Public Shared Pk_Versao As String = "PK_Versao"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared VersaoX As String = "Versao"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
#End Region

    End Class

End Namespace
