' Maps rows of the dbo.D_Protocolos table to SubSonic active-record objects. The table has seven
' columns: an auto-increment integer key, a nullable integer company reference, a protocol string
' of up to 255 characters and four audit columns. GetTableSchema builds the table schema once,
' stores it in BaseSchema and registers it with the SubSonicProvider. Every constructor,
' CreateQuery and the column accessors reach that schema through SetSQLProps or Schema before they
' touch data. Typed properties read and write through GetColumnValue and SetColumnValue, keyed by
' the names in Columns, and turn database nulls into 0 or 1 January 1900 with a companion HasValue
' flag. The shared Insert and Update helpers fill a fresh object from their arguments and save it
' under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
    <Serializable()> _
    Public Class Protocolo
        Inherits ActiveRecord(Of Protocolo)

        ''' <summary>
        ''' Builds an unsaved record in a fixed order: schema first so the columns exist, then
        ''' in-code defaults, then MarkNew so a later Save inserts rather than updates.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With useDatabaseDefaults False no defaults are applied at all. With True, ForceDefaults
        ''' is used instead of the SetDefaults path that the other constructors take.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then ForceDefaults()
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by its primary-key value; unlike the parameterless constructor
        ''' this one does not call MarkNew.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by matching columnName against columnValue through LoadByParam rather than by key,
        ''' after the same schema and default setup.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema lazily on first access, so shared members such as CreateQuery and the
        ''' column accessors work before any instance exists.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then SetSQLProps()
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' Guarded so the column list is built and registered with the provider only once;
            ' later calls leave BaseSchema as it is.
            If Not IsSchemaInitialized Then
                Dim schemaTable As New TableSchema.Table("D_Protocolos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"

                ' Columns are added in a fixed order: key 0, company 1, protocol 2, CreatedOn 3,
                ' CreatedBy 4, ModifiedOn 5, ModifiedBy 6. The Column accessors further down index
                ' by these positions, so inserting or reordering a column here shifts all of them.
                Dim colvarPkProtocolo As New TableSchema.TableColumn(schemaTable)
                colvarPkProtocolo.ColumnName = "PK_Protocolo"
                colvarPkProtocolo.DataType = System.Data.DbType.Int32
                colvarPkProtocolo.MaxLength = 0
                ' The key is generated by the database, which is why Insert never sets
                ' Pk_Protocolo.
                colvarPkProtocolo.AutoIncrement = True
                colvarPkProtocolo.IsNullable = False
                colvarPkProtocolo.IsPrimaryKey = True
                colvarPkProtocolo.IsForeignKey = False
                colvarPkProtocolo.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkProtocolo)

                Dim colvarFkEmpresa As New TableSchema.TableColumn(schemaTable)
                colvarFkEmpresa.ColumnName = "FK_Empresa"
                colvarFkEmpresa.DataType = System.Data.DbType.Int32
                colvarFkEmpresa.MaxLength = 0
                colvarFkEmpresa.AutoIncrement = False
                colvarFkEmpresa.IsNullable = True
                colvarFkEmpresa.IsPrimaryKey = False
                ' FK_Empresa is described here as a plain nullable integer, not as a foreign key.
                colvarFkEmpresa.IsForeignKey = False
                colvarFkEmpresa.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkEmpresa)

                Dim colvarProtocoloX As New TableSchema.TableColumn(schemaTable)
                colvarProtocoloX.ColumnName = "Protocolo"
                colvarProtocoloX.DataType = System.Data.DbType.AnsiString
                ' AnsiString with MaxLength 255 describes a non-Unicode column of at most 255
                ' characters.
                colvarProtocoloX.MaxLength = 255
                colvarProtocoloX.AutoIncrement = False
                colvarProtocoloX.IsNullable = True
                colvarProtocoloX.IsPrimaryKey = False
                colvarProtocoloX.IsForeignKey = False
                colvarProtocoloX.IsReadOnly = False
                schemaTable.Columns.Add(colvarProtocoloX)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = System.Data.DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = System.Data.DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = System.Data.DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = System.Data.DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)

                ' Both assignments publish the finished schema: BaseSchema serves this class, and
                ' the provider registration under the table name serves code that looks schemas up
                ' there.
                BaseSchema = schemaTable
                DataService.Providers("SubSonicProvider").AddSchema("D_Protocolos", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Returns a Query over D_Protocolos bound to the shared schema, building the schema first
        ''' if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

        <XmlAttribute("Pk_Protocolo")> _
        Public Property Pk_Protocolo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Protocolo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Protocolo, value)
            End Set
        End Property

        ''' <summary>
        ''' A null FK_Empresa reads as 0, so a stored 0 and a missing value look the same here;
        ''' check Fk_EmpresaHasValue to tell them apart.
        ''' </summary>
        <XmlAttribute("Fk_Empresa")> _
        Public Property Fk_Empresa() As Integer
            Get
                Dim propFkEmpresa As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Empresa)
                If Not propFkEmpresa.HasValue Then
                    Return 0
                Else
                    Return propFkEmpresa.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Empresa, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_EmpresaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Empresa).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False clears the column to null. Setting True fills in 0 only when the
                ' column is null and leaves an existing value untouched: a stored 7 stays 7, while
                ' a null becomes 0.
                Dim propFkEmpresa As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Empresa)
                If Not value Then
                    SetColumnValue(Columns.Fk_Empresa, Nothing)
                ElseIf value And Not propFkEmpresa.HasValue Then
                    SetColumnValue(Columns.Fk_Empresa, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The property is named ProtocoloX but reads and writes the database column Protocolo, as
        ''' mapped in Columns.
        ''' </summary>
        <XmlAttribute("ProtocoloX")> _
        Public Property ProtocoloX() As String
            Get
                Return GetColumnValue(Of String)(Columns.ProtocoloX)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ProtocoloX, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                ' A null CreatedOn reads as 1 January 1900, so callers cannot tell null from that
                ' date without CreatedOnHasValue.
                Dim propCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not propCreatedOn.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = propCreatedOn.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rule as Fk_EmpresaHasValue: False stores null, and True stores 1 January
                ' 1900 only if the column was null.
                Dim propCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not propCreatedOn.HasValue Then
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
                Dim result As DateTime
                ' Mirrors CreatedOn: a null ModifiedOn reads as 1 January 1900.
                Dim propModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not propModifiedOn.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = propModifiedOn.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Mirrors CreatedOnHasValue for the ModifiedOn column.
                Dim propModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not propModifiedOn.HasValue Then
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

        ''' <summary>
        ''' Builds a new record from the arguments, leaving the key to the database, and saves it.
        ''' Because varFk_Empresa is an Integer, this path cannot store a null company; use an
        ''' instance and Fk_EmpresaHasValue for that.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Empresa As Integer, ByVal varProtocoloX As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New Protocolo()
            item.Fk_Empresa = varFk_Empresa
            item.ProtocoloX = varProtocoloX
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The user name passed to Save comes from the web request when one is active,
            ' otherwise from the current thread's principal, so the same helper works inside and
            ' outside ASP.NET.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites every column of the row with the given key, including CreatedOn and
        ''' CreatedBy, so callers must pass the existing creation values to keep them.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Protocolo As Integer, ByVal varFk_Empresa As Integer, ByVal varProtocoloX As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New Protocolo()
            item.Pk_Protocolo = varPk_Protocolo
            item.Fk_Empresa = varFk_Empresa
            item.ProtocoloX = varProtocoloX
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' New() marked the object as new; clearing IsNew makes Save update the row keyed by
            ' varPk_Protocolo instead of inserting another.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        Public Shared ReadOnly Property Pk_ProtocoloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EmpresaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ProtocoloXColumn() As TableSchema.TableColumn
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
        ''' Holds the database column names that every property getter and setter uses as keys.
        ''' Pk_Protocolo and Fk_Empresa keep the upper-case database spelling, and ProtocoloX maps
        ''' to Protocolo.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            Public Shared Pk_Protocolo As String = "PK_Protocolo"
            Public Shared Fk_Empresa As String = "FK_Empresa"
            Public Shared ProtocoloX As String = "Protocolo"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
    End Class
End Namespace
