' Maps one row of the dbo.D_LogVersao table to an object through SubSonic's ActiveRecord base.
' Each constructor first makes sure the shared table schema exists, then either marks the object
' as new or loads a row by key or by a column value. GetTableSchema builds the twelve-column
' description once, keeps it in BaseSchema and registers it with the "SubSonicProvider" data
' provider; Schema, CreateQuery and the column accessors all read that shared object. Typed
' properties read and write values through the column names held in the Columns structure. The
' shared Insert and Update helpers fill every column and save the record under the current user's
' name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_LogVersao table.
    ''' </summary>
    <Serializable()> _
    Public Class LogVersao
        Inherits ActiveRecord(Of LogVersao)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Blank-record constructor: the schema must exist before SetDefaults can apply column
        ''' defaults, and MarkNew makes a later Save insert a row rather than update one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls SetDefaults; database
        ''' defaults are forced only when useDatabaseDefaults is True, so passing False leaves the
        ''' columns unset. The object is still marked new.
        ''' </summary>
        Public Sub New(useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Thin wrapper, so the constructors share one call point for applying column defaults.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Applies defaults and then loads the row whose primary key equals keyID. MarkNew is not
        ''' called, so the loaded record saves as an update.
        ''' </summary>
        Public Sub New(keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by a single column match instead of the key; columnName should be one of the
        ''' strings in the Columns structure, such as Columns.Versao.
        ''' </summary>
        Public Sub New(columnName As String, columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared, so every constructor and the Schema property can reach the one-time schema setup
        ''' without needing an instance.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Lazy accessor: the first read builds the schema when no constructor has run yet, so
        ''' shared callers such as CreateQuery and the column accessors never receive Nothing.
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
        ''' Describes the table to SubSonic by hand; each column's name, type, length and
        ''' nullability must match the real table, or the generated SQL and value conversions will
        ''' not fit it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' The guard keeps the columns from being rebuilt and registered again each time an
            ' object is constructed.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_LogVersao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Columns are added in a fixed order, and the accessors in the Columns Struct
                ' region read them by position, from 0 for PK_LogVersao to 11 for DeletedBy.
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkLogVersao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkLogVersao.ColumnName = "PK_LogVersao"
                colvarPkLogVersao.DataType = DbType.Int32
                colvarPkLogVersao.MaxLength = 0
                ' Auto-increment primary key: the database assigns the value on insert, so Insert
                ' never sets it, while Update has to supply it.
                colvarPkLogVersao.AutoIncrement = True
                colvarPkLogVersao.IsNullable = False
                colvarPkLogVersao.IsPrimaryKey = True
                colvarPkLogVersao.IsForeignKey = False
                colvarPkLogVersao.IsReadOnly = False

                schema.Columns.Add(colvarPkLogVersao)

                ' Declared nullable and not as a foreign key, so the schema itself enforces no
                ' relation to another table.
                Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False

                schema.Columns.Add(colvarFkEscola)

                Dim colvarDia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDia.ColumnName = "Dia"
                colvarDia.DataType = DbType.DateTime
                colvarDia.MaxLength = 0
                colvarDia.AutoIncrement = False
                colvarDia.IsNullable = True
                colvarDia.IsPrimaryKey = False
                colvarDia.IsForeignKey = False
                colvarDia.IsReadOnly = False

                schema.Columns.Add(colvarDia)

                Dim colvarVersao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarVersao.ColumnName = "Versao"
                colvarVersao.DataType = DbType.AnsiString
                ' For AnsiString columns MaxLength is the declared character length: 50 here, 200
                ' for LogURL, 2000 for Erro and 250 for each of the By columns.
                colvarVersao.MaxLength = 50
                colvarVersao.AutoIncrement = False
                colvarVersao.IsNullable = True
                colvarVersao.IsPrimaryKey = False
                colvarVersao.IsForeignKey = False
                colvarVersao.IsReadOnly = False

                schema.Columns.Add(colvarVersao)

                Dim colvarLogURL As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarLogURL.ColumnName = "LogURL"
                colvarLogURL.DataType = DbType.AnsiString
                colvarLogURL.MaxLength = 200
                colvarLogURL.AutoIncrement = False
                colvarLogURL.IsNullable = True
                colvarLogURL.IsPrimaryKey = False
                colvarLogURL.IsForeignKey = False
                colvarLogURL.IsReadOnly = False

                schema.Columns.Add(colvarLogURL)

                Dim colvarErro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarErro.ColumnName = "Erro"
                colvarErro.DataType = DbType.AnsiString
                colvarErro.MaxLength = 2000
                colvarErro.AutoIncrement = False
                colvarErro.IsNullable = True
                colvarErro.IsPrimaryKey = False
                colvarErro.IsForeignKey = False
                colvarErro.IsReadOnly = False

                schema.Columns.Add(colvarErro)

                ' The six audit columns that follow (CreatedOn/By, ModifiedOn/By, DeletedOn/By)
                ' are plain nullable columns; this schema gives them no special flags.
                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False

                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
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
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False

                schema.Columns.Add(colvarModifiedBy)

                Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False

                schema.Columns.Add(colvarDeletedOn)

                Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False

                schema.Columns.Add(colvarDeletedBy)

                ' BaseSchema is the shared slot that the Schema property reads, so it has to be
                ' filled here before the provider registration makes the schema reachable by name.
                BaseSchema = schema
                ' Add this schema to the provider.
                ' So we can query it by name
                DataService.Providers("SubSonicProvider").AddSchema("D_LogVersao", schema)
            End If
        End Sub

        ''' <summary>
        ''' The returned Query targets D_LogVersao through the lazily built Schema, so it works even
        ''' before any LogVersao has been constructed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"

        <XmlAttribute("Pk_LogVersao")> _
        Public Property Pk_LogVersao As Integer
            Get
                ' Reads the column through the Columns name string; because that name has to match
                ' ColumnName in the schema, renaming one side only breaks the lookup.
                Return GetColumnValue(Of Integer)(Columns.Pk_LogVersao)
            End Get
            Set
                SetColumnValue(Columns.Pk_LogVersao, value)
            End Set
        End Property

        ''' <summary>
        ''' Exposed as a plain Integer even though the column allows NULL; use Fk_EscolaHasValue to
        ''' tell a NULL apart from a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola As Integer
            Get
                Dim tempValue As System.Nullable(Of Integer) = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                ' A NULL column reads as New Integer(), which is 0, so a row with NULL and a row
                ' storing 0 return the same value here.
                Return If(tempValue.HasValue, tempValue, New Integer())
            End Get
            Set
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML serialization because it only reports on Fk_Escola and holds no data
        ''' of its own.
        ''' </summary>
        <XmlIgnore()>
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                Return (GetColumnValue(Of Integer?)(Columns.Fk_Escola)).HasValue
            End Get
            Set
                Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                ' Setting False writes Nothing, which clears the column back to NULL.
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                Else
                    ' Setting True only fills a NULL column with 0 and keeps any existing value;
                    ' for example, a stored 7 stays 7.
                    If value And Not currentValue.HasValue Then
                        SetColumnValue(Columns.Fk_Escola, 0)
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' A NULL Dia reads as the fixed placeholder date built below, not as DateTime.MinValue, so
        ''' callers comparing against MinValue will not detect NULL; check DiaHasValue instead.
        ''' </summary>
        <XmlAttribute("Dia")> _
        Public Property Dia As DateTime
            Get
                Dim tempValue As System.Nullable(Of DateTime) = GetColumnValue(Of DateTime?)(Columns.Dia)
                Return If(tempValue.HasValue, tempValue, New DateTime(1900, 1, 1))
            End Get
            Set
                SetColumnValue(Columns.Dia, value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as Fk_EscolaHasValue: False writes NULL, and True fills a NULL column with
        ''' the placeholder date while leaving any existing date as it is.
        ''' </summary>
        <XmlIgnore()>
        Public Property DiaHasValue() As Boolean
            Get
                Return (GetColumnValue(Of DateTime?)(Columns.Dia)).HasValue
            End Get
            Set
                Dim currentValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.Dia)
                If Not value Then
                    SetColumnValue(Columns.Dia, Nothing)
                Else
                    If value And Not currentValue.HasValue Then
                        SetColumnValue(Columns.Dia, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' String columns pass straight through with no defaulting, so a NULL column reads as
        ''' Nothing.
        ''' </summary>
        <XmlAttribute("Versao")> _
        Public Property Versao As String
            Get
                Return GetColumnValue(Of String)(Columns.Versao)
            End Get
            Set
                SetColumnValue(Columns.Versao, value)
            End Set
        End Property

        <XmlAttribute("LogURL")> _
        Public Property LogURL As String
            Get
                Return GetColumnValue(Of String)(Columns.LogURL)
            End Get
            Set
                SetColumnValue(Columns.LogURL, value)
            End Set
        End Property

        <XmlAttribute("Erro")> _
        Public Property Erro As String
            Get
                Return GetColumnValue(Of String)(Columns.Erro)
            End Get
            Set
                SetColumnValue(Columns.Erro, value)
            End Set
        End Property

        ''' <summary>
        ''' CreatedOn, ModifiedOn and DeletedOn share Dia's rule: NULL reads as the placeholder
        ''' date, and each has its own HasValue companion.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn As DateTime
            Get
                Dim tempValue As System.Nullable(Of DateTime) = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                Return If(tempValue.HasValue, tempValue, New DateTime(1900, 1, 1))
            End Get
            Set
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Every date companion flag works the same way, so any change to the placeholder has to be
        ''' made in both the getter and the setter of each pair.
        ''' </summary>
        <XmlIgnore()>
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return (GetColumnValue(Of DateTime?)(Columns.CreatedOn)).HasValue
            End Get
            Set
                Dim currentValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    If value And Not currentValue.HasValue Then
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property
        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn As DateTime
            Get
                Dim tempValue As System.Nullable(Of DateTime) = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                Return If(tempValue.HasValue, tempValue, New DateTime(1900, 1, 1))
            End Get
            Set
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return (GetColumnValue(Of DateTime?)(Columns.ModifiedOn)).HasValue
            End Get
            Set
                Dim currentValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And Not currentValue.HasValue Then
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property
        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Because the placeholder date takes the place of NULL, reading and then writing back
        ''' DeletedOn stores that date rather than leaving the column NULL.
        ''' </summary>
        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn As DateTime
            Get
                Dim tempValue As System.Nullable(Of DateTime) = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                Return If(tempValue.HasValue, tempValue, New DateTime(1900, 1, 1))
            End Get
            Set
                SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property DeletedOnHasValue() As Boolean
            Get
                Return (GetColumnValue(Of DateTime?)(Columns.DeletedOn)).HasValue
            End Get
            Set
                Dim currentValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                If Not value Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                Else
                    If value And Not currentValue.HasValue Then
                        SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property
        <XmlAttribute("DeletedBy")> _
        Public Property DeletedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.DeletedBy)
            End Get
            Set
                SetColumnValue(Columns.DeletedBy, value)
            End Set
        End Property

#End Region


#Region "ForeignKeys"

#End Region

#Region "PrimaryKey Methods"

#End Region

#Region "Insert and Update"


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Insert(varFk_Escola As Integer, varDia As DateTime, varVersao As String, varLogURL As String, varErro As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
            ' Parameters are non-nullable for the Integer and DateTime columns, so this helper
            ' always writes a value, 0 or a real date, into them and never NULL.
            Dim item As New LogVersao()
            item.Fk_Escola = varFk_Escola
            item.Dia = varDia
            item.Versao = varVersao
            item.LogURL = varLogURL
            item.Erro = varErro
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy

            ' Inside a web request the saving user is taken from the HTTP context; otherwise, for
            ' example in a background job, the thread principal supplies it.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Update(varPk_LogVersao As Integer, varFk_Escola As Integer, varDia As DateTime, varVersao As String, varLogURL As String, varErro As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
            ' The object is built fresh and never loaded, so every column is overwritten with the
            ' arguments; callers must pass the current values of any column they do not mean to
            ' change.
            Dim item As New LogVersao()
            item.Pk_LogVersao = varPk_LogVersao
            item.Fk_Escola = varFk_Escola
            item.Dia = varDia
            item.Versao = varVersao
            item.LogURL = varLogURL
            item.Erro = varErro
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            ' Clearing IsNew makes Save issue an update keyed on varPk_LogVersao rather than an
            ' insert; without it the primary key would be ignored and a new row inserted.
            item.IsNew = False

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Each accessor returns a column by its position in Schema.Columns, so reordering the Add
        ''' calls in GetTableSchema silently changes which column each one returns.
        ''' </summary>
        Public Shared ReadOnly Property Pk_LogVersaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DiaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property LogURLColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property ErroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the column-name strings used by the property getters and setters, and by any
        ''' caller that builds a query by column name.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic Structure has to declare at least one instance member; this field
            ''' exists only to meet that rule.
            ''' </summary>
            Dim x As Integer


            ''' <summary>
            ''' Each value matches a ColumnName in the schema exactly ("PK_LogVersao" and
            ''' "FK_Escola" are upper-case) even where the field name differs in case.
            ''' </summary>
            Public Shared Pk_LogVersao As String = "PK_LogVersao"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared Dia As String = "Dia"
            Public Shared Versao As String = "Versao"
            Public Shared LogURL As String = "LogURL"
            Public Shared Erro As String = "Erro"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"

        End Structure
#End Region
    End Class
End Namespace
