' Maps the dbo.D_RegulamentoPAP table to a SubSonic ActiveRecord in which each instance holds one
' row, read and written through typed properties keyed by the names in the Columns structure. The
' table schema is built once per type by GetTableSchema. It is reached through SetSQLProps from
' every constructor and lazily from Schema, then registered with the "SubSonicProvider" provider
' so CreateQuery and the column-index properties can use it. Nullable integer and date columns
' appear as plain values with placeholder defaults, each paired with a HasValue flag that reads or
' sets the real null. The shared Insert and Update methods build a record from their arguments and
' save it under the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization


Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_RegulamentoPAP table.
    ''' </summary>
    <Serializable()>
    Public Class RegulamentoPAP
        Inherits ActiveRecord(Of RegulamentoPAP)
#Region ". Ctors ."
        ''' <summary>
        ''' Builds an empty record for insertion. The schema must exist before SetDefaults runs,
        ''' because the defaults are applied to its columns. MarkNew makes a later Save insert a row
        ''' rather than update one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub
        ''' <summary>
        ''' With True, ForceDefaults takes the place of SetDefaults and pulls in the defaults
        ''' declared in the database. With False, neither default step runs, so the columns start
        ''' unset. The record is marked new either way.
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
        ''' Loads one row by primary key. SetSQLProps runs first so the load has column definitions
        ''' to map the row onto. Defaults are applied before the load, so they only remain in
        ''' columns the load does not fill.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Loads by matching one column. columnName should be one of the database names held in the
        ''' Columns structure, for example Columns.Titulo, not a property name.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
#End Region

        ''' <summary>
        ''' Called from every constructor. GetTableSchema returns at once after the first build, so
        ''' repeated calls only cost the IsSchemaInitialized check.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
        ''' <summary>
        ''' Shared access to the table definition that works even before any instance has been
        ''' constructed. CreateQuery and every ...Column property depend on it never returning
        ''' Nothing.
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
        ''' Builds the column list in a fixed order. Position in this list is what the column-index
        ''' properties read: 0 is the key, 1 is FK_Escola and 8 is ModifiedBy. Inserting or
        ''' reordering an Add here shifts all of them.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tableSchema As TableSchema.Table
                ' The table name and the provider name given here must match the ones used in the
                ' AddSchema call at the end of this method.
                tableSchema = New TableSchema.Table("D_RegulamentoPAP", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tableSchema.Columns = New TableSchema.TableColumnCollection
                tableSchema.SchemaName = "dbo"
                'columns
                Dim colvarPk_RegulamentoPAP As New TableSchema.TableColumn(tableSchema)
                colvarPk_RegulamentoPAP.ColumnName = "PK_RegulamentoPAP"
                colvarPk_RegulamentoPAP.DataType = DbType.Int32
                colvarPk_RegulamentoPAP.MaxLength = 0
                ' The database assigns the key on insert, which is why Insert never sets
                ' Pk_RegulamentoPAP.
                colvarPk_RegulamentoPAP.AutoIncrement = True
                colvarPk_RegulamentoPAP.IsNullable = False
                colvarPk_RegulamentoPAP.IsPrimaryKey = True
                colvarPk_RegulamentoPAP.IsForeignKey = False
                colvarPk_RegulamentoPAP.IsReadOnly = False

                tableSchema.Columns.Add(colvarPk_RegulamentoPAP)

                Dim colvarFk_Escola As New TableSchema.TableColumn(tableSchema)
                colvarFk_Escola.ColumnName = "FK_Escola"
                colvarFk_Escola.DataType = DbType.Int32
                colvarFk_Escola.MaxLength = 0
                colvarFk_Escola.AutoIncrement = False
                ' Because this column is nullable, the Fk_Escola property has the companion
                ' Fk_EscolaHasValue to tell a null apart from a stored 0.
                colvarFk_Escola.IsNullable = True
                colvarFk_Escola.IsPrimaryKey = False
                colvarFk_Escola.IsForeignKey = False
                colvarFk_Escola.IsReadOnly = False

                tableSchema.Columns.Add(colvarFk_Escola)

                Dim colvarClausula As New TableSchema.TableColumn(tableSchema)
                colvarClausula.ColumnName = "Clausula"
                colvarClausula.DataType = DbType.AnsiString
                colvarClausula.MaxLength = 255
                colvarClausula.AutoIncrement = False
                colvarClausula.IsNullable = True
                colvarClausula.IsPrimaryKey = False
                colvarClausula.IsForeignKey = False
                colvarClausula.IsReadOnly = False

                tableSchema.Columns.Add(colvarClausula)

                Dim colvarTitulo As New TableSchema.TableColumn(tableSchema)
                colvarTitulo.ColumnName = "Titulo"
                colvarTitulo.DataType = DbType.AnsiString
                colvarTitulo.MaxLength = 255
                colvarTitulo.AutoIncrement = False
                colvarTitulo.IsNullable = True
                colvarTitulo.IsPrimaryKey = False
                colvarTitulo.IsForeignKey = False
                colvarTitulo.IsReadOnly = False

                tableSchema.Columns.Add(colvarTitulo)

                Dim colvarDescricao As New TableSchema.TableColumn(tableSchema)
                colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
                ' Equals Integer.MaxValue, unlike the 255-character limits on Clausula and Titulo.
                colvarDescricao.MaxLength = 2147483647
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False

                tableSchema.Columns.Add(colvarDescricao)

                Dim colvarCreatedOn As New TableSchema.TableColumn(tableSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False

                tableSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(tableSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False

                tableSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(tableSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False

                tableSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(tableSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False

                tableSchema.Columns.Add(colvarModifiedBy)

                ' Once BaseSchema is set, the Schema property stops calling SetSQLProps.
                BaseSchema = tableSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_RegulamentoPAP", tableSchema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new Query over this table on each call, so conditions added to one query do
        ''' not carry into the next.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region ". Props ."
        <XmlAttribute("Pk_RegulamentoPAP")>
        Public Property Pk_RegulamentoPAP As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_RegulamentoPAP)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_RegulamentoPAP, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")>
        Public Property Fk_Escola As Integer
            Get
                ' A null column reads as 0. For example, a row with FK_Escola NULL and a row
                ' holding 0 both return 0 here, so only Fk_EscolaHasValue separates them.
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                Return If(result.HasValue, result.Value, 0)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        ''' <summary>
        ''' True when the column holds any value, including 0. XmlIgnore keeps this flag out of XML,
        ''' where only Fk_Escola is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property Fk_EscolaHasValue As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores null whatever the current value is. Setting True stores the
                ' placeholder 0 only when the column is null. For example, True on a row holding 7
                ' leaves the 7 unchanged.
                Dim c = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If (Not value) Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf (value And Not c.HasValue) Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property
        <XmlAttribute("Clausula")>
        Public Property Clausula As String
            Get
                Return GetColumnValue(Of String)(Columns.Clausula)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Clausula, value)
            End Set
        End Property

        <XmlAttribute("Titulo")>
        Public Property Titulo As String
            Get
                Return GetColumnValue(Of String)(Columns.Titulo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Titulo, value)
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

        <XmlAttribute("CreatedOn")>
        Public Property CreatedOn As Date
            Get
                Dim result As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
                ' A null date reads as 1 January 1900, the same placeholder that CreatedOnHasValue
                ' = True writes.
                Return If(result.HasValue, result.Value, New Date(1900, 1, 1))
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()>
        Public Property CreatedOnHasValue As Boolean
            Get
                If GetColumnValue(Of Date?)(Columns.CreatedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Same rules as Fk_EscolaHasValue: False clears the column to null, and True fills
                ' a null with 1 January 1900 but keeps an existing date.
                Dim c = GetColumnValue(Of Date?)(Columns.CreatedOn)
                If (Not value) Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf (value And Not c.HasValue) Then
                    SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
                End If
            End Set
        End Property
        <XmlAttribute("CreatedBy")>
        Public Property CreatedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")>
        Public Property ModifiedOn As Date
            Get
                Dim result As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
                Return If(result.HasValue, result.Value, New Date(1900, 1, 1))
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        ''' <summary>
        ''' Mirrors CreatedOnHasValue for the ModifiedOn column, with the same 1900 placeholder.
        ''' </summary>
        <XmlIgnore()>
        Public Property ModifiedOnHasValue As Boolean
            Get
                If GetColumnValue(Of Date?)(Columns.ModifiedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim c = GetColumnValue(Of Date?)(Columns.ModifiedOn)
                If (Not value) Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf (value And Not c.HasValue) Then
                    SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
                End If
            End Set
        End Property
        <XmlAttribute("ModifiedBy")>
        Public Property ModifiedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Inserts one row from plain arguments, leaving the key to the database. The integer and
        ''' date parameters cannot be Nothing, so FK_Escola, CreatedOn and ModifiedOn are always
        ''' stored as values, never as null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer,
                                 ByVal varClausula As String,
                                 ByVal varTitulo As String,
                                 ByVal varDescricao As String,
                                 ByVal varCreatedOn As Date,
                                 ByVal varCreatedBy As String,
                                 ByVal varModifiedOn As Date,
                                 ByVal varModifiedBy As String)
            Dim item As New RegulamentoPAP()
            item.Fk_Escola = varFk_Escola
            item.Clausula = varClausula
            item.Titulo = varTitulo
            item.Descricao = varDescricao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Inside an ASP.NET request, the save is attributed to the request user's identity
            ' name. Otherwise it uses the thread's current principal, so the method also works
            ' outside a web request.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes every column of the row that has the given key. The item is not loaded first, so
        ''' each column is overwritten with the arguments, including CreatedOn and CreatedBy.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_RegulamentoPAP As Integer,
                                 ByVal varFk_Escola As Integer,
                                 ByVal varClausula As String,
                                 ByVal varTitulo As String,
                                 ByVal varDescricao As String,
                                 ByVal varCreatedOn As Date,
                                 ByVal varCreatedBy As String,
                                 ByVal varModifiedOn As Date,
                                 ByVal varModifiedBy As String)
            Dim item As New RegulamentoPAP()
            item.Pk_RegulamentoPAP = varPk_RegulamentoPAP
            item.Fk_Escola = varFk_Escola
            item.Clausula = varClausula
            item.Titulo = varTitulo
            item.Descricao = varDescricao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The constructor marked the item new. Clearing IsNew makes Save update the row with
            ' varPk_RegulamentoPAP instead of inserting a new one.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region ". Columns ."
        ''' <summary>
        ''' Each of these properties reads a fixed position in Schema.Columns, so they stay correct
        ''' only while GetTableSchema adds the columns in the same order.
        ''' </summary>
        Public Shared ReadOnly Property Pk_RegulamentoPAPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ClausulaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property TituloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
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

#Region ". Columns Struct ."
        ''' <summary>
        ''' Holds the exact database column names passed to GetColumnValue and SetColumnValue. Note
        ''' that "PK_RegulamentoPAP" and "FK_Escola" differ in case from the property names.
        ''' </summary>
        Public Structure Columns

            Public Shared Pk_RegulamentoPAP As String = "PK_RegulamentoPAP"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared Clausula As String = "Clausula"
            Public Shared Titulo As String = "Titulo"
            Public Shared Descricao As String = "Descricao"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Dim x As Integer
        End Structure
#End Region
    End Class

End Namespace
