' Maps the SQL table D_ConfiguracaoImpressaoRelatorio to a SubSonic ActiveRecord class, and
' supplies list classes that can be filtered in memory. The record class builds its table schema
' once, on first use, and registers it with the provider named SubSonicProvider. Every typed
' property then reads and writes column values by the names held in the Columns structure. Shared
' Insert and Update helpers fill a fresh record and save it under the current web or thread user
' name. Each collection's Filter walks its items and drops those whose property values fail the
' stored Equals conditions.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
#Region "Table Struct"
''' <summary>
'''  Esta classe "ConfiguracaoImpressaoRelatorioCollection" representa uma coleção de objetos iguais.
''' </summary>
<Serializable()> _
Public Class ConfiguracaoImpressaoRelatorioCollection
    Inherits ActiveList(Of ConfiguracaoImpressaoRelatorio, ConfiguracaoImpressaoRelatorioCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filtra uma colecao usando a expressão <i>Where</i>.
    ''' <remarks>Delete para uma coleção foi removido.</remarks>
    ''' </summary>
    Public Function Filter() As ConfiguracaoImpressaoRelatorioCollection
        ' Walks from the last index down to 0, so removing an item never shifts the items still to
        ' be visited. With three items the loop checks indices 2, 1 and 0, and removing index 2
        ' leaves 0 and 1 where they were. An empty list skips the loop and is returned unchanged.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ConfiguracaoImpressaoRelatorio = Me(i)
            ' Each condition is tested in turn, and an item stays only if it passes every
            ' condition, so the conditions combine as a logical AND. With no conditions nothing is
            ' removed.
            For Each where As Where In wheres
                Dim remove As Boolean = False
                'Now build the filter based on the typical SubSonic Where
                'parameters
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                ' The property was looked up by the condition's column name without regard to
                ' case, so a column name such as FK_Escola finds the property Fk_Escola. Only
                ' public instance properties that can be read take part in the test.
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only the Equals comparison is handled. A condition with any other comparison
                    ' never removes an item, so here it has no effect.
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Shared Object.Equals treats two Nothing values as equal and compares
                            ' boxed values by type as well as value. A property holding Integer 5
                            ' therefore does not match a parameter holding Long 5, and the item is
                            ' removed.
                            If (Not Object.Equals(val, where.ParameterValue)) Then remove = True
                    End Select
                End If
                If remove Then
                    ' Removes the item from this list itself, so the caller's collection is
                    ' changed in place.
                    Me.Remove(item)
                    ' Once an item is removed, the remaining conditions are skipped for it, and
                    ' the outer loop moves on to the next lower index.
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, so the call can be chained or its result ignored.
        Return Me
    End Function

End Class

''' <summary>
'''  <strong>D_ConfiguracaoImpressaoRelatorio</strong> é uma classe que é usada para manipular os dados da tabela D_ConfiguracaoImpressaoRelatorio.
''' </summary>
<Serializable()> _
Public Class ConfiguracaoImpressaoRelatorio
    Inherits ActiveRecord(Of ConfiguracaoImpressaoRelatorio)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' SetSQLProps runs first so the schema exists before defaults are applied. MarkNew flags the
    ''' record as new, so a later Save inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. Passing True applies
    ''' the database-defined defaults through ForceDefaults, and passing False applies no defaults
    ''' at all.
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
    ''' Loads an existing row by primary key. MarkNew is not called here because the record comes
    ''' from the table.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching one column, named as in the Columns structure, against the given value.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared entry point that makes sure the schema exists. Every constructor and the Schema
    ''' property call it before touching columns.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema Accessor"

    ''' <summary>
    ''' Retorna um objeto <see cref="T:TableSchema">TableSchema</see>.
    ''' </summary>
    ''' <value>Um TableSchema.Table.</value>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema lazily, so the first caller pays the construction cost, whether
            ' that is a constructor, CreateQuery or one of the column accessors.
            If BaseSchema Is Nothing Then SetSQLProps()
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' The IsSchemaInitialized guard makes the build run once per type. After adding all ten
        ' columns, the method stores the result in BaseSchema and registers it with the
        ' SubSonicProvider under the table name, so later queries against that name can find it.
        If Not IsSchemaInitialized Then
            ' Targets table D_ConfiguracaoImpressaoRelatorio in the dbo schema, bound to the
            ' provider instance named SubSonicProvider.
            Dim schema As TableSchema.Table = New TableSchema.Table("D_ConfiguracaoImpressaoRelatorio", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            '------------------------------------------------------------
            Dim columnPk_ConfiguracaoImpressaoRelatorio As New TableSchema.TableColumn(schema)
            ' Columns are added in a fixed order that the index-based accessors at the end of the
            ' class rely on. This primary key becomes Columns(0), FK_Escola Columns(1), and so on
            ' up to Certificacao at Columns(9); reordering these blocks would make those accessors
            ' return the wrong column.
            columnPk_ConfiguracaoImpressaoRelatorio.ColumnName = "PK_ConfiguracaoImpressaoRelatorio"
            columnPk_ConfiguracaoImpressaoRelatorio.DataType = DbType.Int32
            columnPk_ConfiguracaoImpressaoRelatorio.MaxLength = 0
            ' Auto-increment means the database supplies the key, which is why Insert never sets
            ' it.
            columnPk_ConfiguracaoImpressaoRelatorio.AutoIncrement = True
            ' This is the only non-nullable column. Every other column allows NULL, which the
            ' nullable-aware properties below reflect.
            columnPk_ConfiguracaoImpressaoRelatorio.IsNullable = False
            columnPk_ConfiguracaoImpressaoRelatorio.IsPrimaryKey = True
            columnPk_ConfiguracaoImpressaoRelatorio.IsForeignKey = False
            columnPk_ConfiguracaoImpressaoRelatorio.IsReadOnly = False
            schema.Columns.Add(columnPk_ConfiguracaoImpressaoRelatorio)
            '------------------------------------------------------------
            Dim columnFk_Escola As New TableSchema.TableColumn(schema)
            columnFk_Escola.ColumnName = "FK_Escola"
            columnFk_Escola.DataType = DbType.Int32
            columnFk_Escola.MaxLength = 0
            columnFk_Escola.AutoIncrement = False
            columnFk_Escola.IsNullable = True
            columnFk_Escola.IsPrimaryKey = False
            ' FK_Escola is declared as an ordinary column in this schema, not as a foreign key.
            columnFk_Escola.IsForeignKey = False
            columnFk_Escola.IsReadOnly = False
            schema.Columns.Add(columnFk_Escola)
            '------------------------------------------------------------
            Dim columnNomeRelatorio As New TableSchema.TableColumn(schema)
            columnNomeRelatorio.ColumnName = "NomeRelatorio"
            ' AnsiString maps to a non-Unicode character type, and 255 is the length the schema
            ' records for this text.
            columnNomeRelatorio.DataType = DbType.AnsiString
            columnNomeRelatorio.MaxLength = 255
            columnNomeRelatorio.AutoIncrement = False
            columnNomeRelatorio.IsNullable = True
            columnNomeRelatorio.IsPrimaryKey = False
            columnNomeRelatorio.IsForeignKey = False
            columnNomeRelatorio.IsReadOnly = False
            schema.Columns.Add(columnNomeRelatorio)
            '------------------------------------------------------------
            Dim columnNomeBarraImpressao As New TableSchema.TableColumn(schema)
            columnNomeBarraImpressao.ColumnName = "NomeBarraImpressao"
            columnNomeBarraImpressao.DataType = DbType.AnsiString
            columnNomeBarraImpressao.MaxLength = 255
            columnNomeBarraImpressao.AutoIncrement = False
            columnNomeBarraImpressao.IsNullable = True
            columnNomeBarraImpressao.IsPrimaryKey = False
            columnNomeBarraImpressao.IsForeignKey = False
            columnNomeBarraImpressao.IsReadOnly = False
            schema.Columns.Add(columnNomeBarraImpressao)
            '------------------------------------------------------------
            Dim columnMostrarRelatorio As New TableSchema.TableColumn(schema)
            columnMostrarRelatorio.ColumnName = "MostrarRelatorio"
            ' This Boolean column may be NULL, and the MostrarRelatorio property reports NULL as
            ' False.
            columnMostrarRelatorio.DataType = DbType.Boolean
            columnMostrarRelatorio.MaxLength = 0
            columnMostrarRelatorio.AutoIncrement = False
            columnMostrarRelatorio.IsNullable = True
            columnMostrarRelatorio.IsPrimaryKey = False
            columnMostrarRelatorio.IsForeignKey = False
            columnMostrarRelatorio.IsReadOnly = False
            schema.Columns.Add(columnMostrarRelatorio)
            '------------------------------------------------------------
            Dim columnCreatedOn As New TableSchema.TableColumn(schema)
            columnCreatedOn.ColumnName = "CreatedOn"
            ' When this audit date is NULL, the CreatedOn property returns a fixed sentinel date
            ' instead.
            columnCreatedOn.DataType = DbType.DateTime
            columnCreatedOn.MaxLength = 0
            columnCreatedOn.AutoIncrement = False
            columnCreatedOn.IsNullable = True
            columnCreatedOn.IsPrimaryKey = False
            columnCreatedOn.IsForeignKey = False
            columnCreatedOn.IsReadOnly = False
            schema.Columns.Add(columnCreatedOn)
            '------------------------------------------------------------
            Dim columnCreatedBy As New TableSchema.TableColumn(schema)
            columnCreatedBy.ColumnName = "CreatedBy"
            columnCreatedBy.DataType = DbType.AnsiString
            ' Audit user names are limited to 50 characters, shorter than the 255 used for the
            ' other text columns.
            columnCreatedBy.MaxLength = 50
            columnCreatedBy.AutoIncrement = False
            columnCreatedBy.IsNullable = True
            columnCreatedBy.IsPrimaryKey = False
            columnCreatedBy.IsForeignKey = False
            columnCreatedBy.IsReadOnly = False
            schema.Columns.Add(columnCreatedBy)
            '------------------------------------------------------------
            Dim columnModifiedOn As New TableSchema.TableColumn(schema)
            columnModifiedOn.ColumnName = "ModifiedOn"
            columnModifiedOn.DataType = DbType.DateTime
            columnModifiedOn.MaxLength = 0
            columnModifiedOn.AutoIncrement = False
            columnModifiedOn.IsNullable = True
            columnModifiedOn.IsPrimaryKey = False
            columnModifiedOn.IsForeignKey = False
            columnModifiedOn.IsReadOnly = False
            schema.Columns.Add(columnModifiedOn)
            '------------------------------------------------------------
            Dim columnModifiedBy As New TableSchema.TableColumn(schema)
            columnModifiedBy.ColumnName = "ModifiedBy"
            columnModifiedBy.DataType = DbType.AnsiString
            columnModifiedBy.MaxLength = 50
            columnModifiedBy.AutoIncrement = False
            columnModifiedBy.IsNullable = True
            columnModifiedBy.IsPrimaryKey = False
            columnModifiedBy.IsForeignKey = False
            columnModifiedBy.IsReadOnly = False
            schema.Columns.Add(columnModifiedBy)
            '------------------------------------------------------------
            Dim columnCertificacao As New TableSchema.TableColumn(schema)
            columnCertificacao.ColumnName = "Certificacao"
            columnCertificacao.DataType = DbType.AnsiString
            columnCertificacao.MaxLength = 255
            columnCertificacao.AutoIncrement = False
            columnCertificacao.IsNullable = True
            columnCertificacao.IsPrimaryKey = False
            columnCertificacao.IsForeignKey = False
            columnCertificacao.IsReadOnly = False
            schema.Columns.Add(columnCertificacao)
            '------------------------------------------------------------
            BaseSchema = schema

            'add this schema to the provider.
            '     so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ConfiguracaoImpressaoRelatorio", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"

    ''' <summary>
    ''' Cria uma nova instacia da classe <see cref="T:SubSonic.Query">Query</see>.
    ''' </summary>
    ''' <returns>Returns a Query class.</returns>
    Public Shared Function CreateQuery() As Query
        ' Starts a query on this table using the lazily built schema, so it works even before any
        ' record has been created.
        Return New Query(Schema)
    End Function

#End Region

#Region "Trongle Generated Properties"

    '''<summary>
    ''' Obtém ou configura o valor de PK_ConfiguracaoImpressaoRelatorio.
    '''</summary>
    <XmlAttribute("Pk_ConfiguracaoImpressaoRelatorio")> _
    Public Property Pk_ConfiguracaoImpressaoRelatorio() As Integer
        Get
            ' Read as a plain Integer because the key column is never NULL.
            Return GetColumnValue(Of Integer)(Columns.Pk_ConfiguracaoImpressaoRelatorio)
        End Get
        Set(ByVal Value As Integer)
            SetColumnValue(Columns.Pk_ConfiguracaoImpressaoRelatorio, Value)
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de FK_Escola.
    '''</summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' The column may be NULL, so it is read as Nullable(Of Integer) and NULL is reported
            ' as 0. A stored 0 and a NULL therefore look the same here, and Fk_EscolaHasValue
            ' tells them apart.
            Dim Fk_EscolaValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not Fk_EscolaValue.HasValue Then Return 0
            Return Fk_EscolaValue.Value
        End Get
        Set(ByVal Value As Integer)
            SetColumnValue(Columns.Fk_Escola, Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept out of XML serialization. It reports and controls whether FK_Escola is NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Dim Fk_EscolaValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            ' Setting False stores NULL. Setting True turns a NULL into 0 but leaves an existing
            ' value alone, so a record holding 7 keeps 7.
            If Not Value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf Value And Not Fk_EscolaValue.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de NomeRelatorio.
    '''</summary>
    <XmlAttribute("NomeRelatorio")> _
    Public Property NomeRelatorio() As String
        Get
            ' Text columns have no HasValue companion property, unlike the Integer, Boolean and
            ' DateTime columns.
            Return GetColumnValue(Of String)(Columns.NomeRelatorio)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.NomeRelatorio, Value)
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de NomeBarraImpressao.
    '''</summary>
    <XmlAttribute("NomeBarraImpressao")> _
    Public Property NomeBarraImpressao() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeBarraImpressao)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.NomeBarraImpressao, Value)
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de MostrarRelatorio.
    '''</summary>
    <XmlAttribute("MostrarRelatorio")> _
    Public Property MostrarRelatorio() As Boolean
        Get
            ' NULL reads as False, so MostrarRelatorioHasValue is needed to tell a stored False
            ' from NULL.
            Dim MostrarRelatorioValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostrarRelatorio)
            If Not MostrarRelatorioValue.HasValue Then Return False
            Return MostrarRelatorioValue.Value
        End Get
        Set(ByVal Value As Boolean)
            ' Writing through this setter always stores a non-NULL Boolean.
            SetColumnValue(Columns.MostrarRelatorio, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MostrarRelatorioHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.MostrarRelatorio).HasValue Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Dim MostrarRelatorioValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.MostrarRelatorio)
            If Not Value Then
                SetColumnValue(Columns.MostrarRelatorio, Nothing)
            ElseIf Value And Not MostrarRelatorioValue.HasValue Then
                SetColumnValue(Columns.MostrarRelatorio, False)
            End If
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de CreatedOn.
    '''</summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim CreatedOnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' DateTime is a value type and cannot hold Nothing, so a NULL date comes back as a
            ' fixed sentinel DateTime. The setter of CreatedOnHasValue writes the same sentinel.
            If Not CreatedOnValue.HasValue Then Return New DateTime(1900, 1, 1)
            Return CreatedOnValue.Value
        End Get
        Set(ByVal Value As DateTime)
            SetColumnValue(Columns.CreatedOn, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Dim CreatedOnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not Value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf Value And Not CreatedOnValue.HasValue Then
                ' Uses the same sentinel as the getter, so turning on HasValue does not change
                ' what CreatedOn returns.
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de CreatedBy.
    '''</summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.CreatedBy, Value)
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de ModifiedOn.
    '''</summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim ModifiedOnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' Follows the same NULL-to-sentinel rule as CreatedOn.
            If Not ModifiedOnValue.HasValue Then Return New DateTime(1900, 1, 1)
            Return ModifiedOnValue.Value
        End Get
        Set(ByVal Value As DateTime)
            SetColumnValue(Columns.ModifiedOn, Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Dim ModifiedOnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not Value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf Value And Not ModifiedOnValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de ModifiedBy.
    '''</summary>
    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.ModifiedBy, Value)
        End Set
    End Property


    '''<summary>
    ''' Obtém ou configura o valor de Certificacao.
    '''</summary>
    <XmlAttribute("Certificacao")> _
    Public Property Certificacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Certificacao)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.Certificacao, Value)
        End Set
    End Property


#End Region

#Region "Inserir, Atualizar"

    ''' <summary>
    ''' Insere um registro na tabela "D_ConfiguracaoImpressaoRelatorio".
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, _
                             ByVal varNomeRelatorio As String, _
                             ByVal varNomeBarraImpressao As String, _
                             ByVal varMostrarRelatorio As Boolean, _
                             ByVal varCreatedOn As DateTime, _
                             ByVal varCreatedBy As String, _
                             ByVal varModifiedOn As DateTime, _
                             ByVal varModifiedBy As String, _
                             ByVal varCertificacao As String)
        ' The key is not set, so the auto-increment column supplies it. Every parameter is a
        ' non-nullable type, so each nullable Integer, Boolean and DateTime column is saved with a
        ' value, never NULL.
        Dim item As New ConfiguracaoImpressaoRelatorio()
        item.Fk_Escola = varFk_Escola
        item.NomeRelatorio = varNomeRelatorio
        item.NomeBarraImpressao = varNomeBarraImpressao
        item.MostrarRelatorio = varMostrarRelatorio
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Certificacao = varCertificacao
        ' Inside a web request, Save receives the signed-in user name of that request. Outside
        ' one, it receives the name of the thread's current principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Atualiza um registro na tabela "D_ConfiguracaoImpressaoRelatorio".
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ConfiguracaoImpressaoRelatorio As Integer, _
                             ByVal varFk_Escola As Integer, _
                             ByVal varNomeRelatorio As String, _
                             ByVal varNomeBarraImpressao As String, _
                             ByVal varMostrarRelatorio As Boolean, _
                             ByVal varCreatedOn As DateTime, _
                             ByVal varCreatedBy As String, _
                             ByVal varModifiedOn As DateTime, _
                             ByVal varModifiedBy As String, _
                             ByVal varCertificacao As String)
        ' Builds a record from the arguments instead of loading the row, so every column, the
        ' audit columns included, is written with the values passed in.
        Dim item As New ConfiguracaoImpressaoRelatorio()
        item.Pk_ConfiguracaoImpressaoRelatorio = varPk_ConfiguracaoImpressaoRelatorio
        item.Fk_Escola = varFk_Escola
        item.NomeRelatorio = varNomeRelatorio
        item.NomeBarraImpressao = varNomeBarraImpressao
        item.MostrarRelatorio = varMostrarRelatorio
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Certificacao = varCertificacao
        ' Marking the record as not new makes Save issue an update keyed on the primary key
        ' instead of an insert. Without this line the call would insert a new row.
        item.IsNew = False
        ' Chooses the user name the same way as Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the column names as shared strings for GetColumnValue, SetColumnValue and LoadByParam
    ''' callers. Each must match the ColumnName set in GetTableSchema exactly, for example PK_ with
    ''' upper-case letters even though the member is spelled Pk_.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' Visual Basic requires a Structure to declare at least one non-shared field or event, and
        ''' this member provides it.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_ConfiguracaoImpressaoRelatorio As String = "PK_ConfiguracaoImpressaoRelatorio"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared NomeRelatorio As String = "NomeRelatorio"
        Public Shared NomeBarraImpressao As String = "NomeBarraImpressao"
        Public Shared MostrarRelatorio As String = "MostrarRelatorio"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Certificacao As String = "Certificacao"

    End Structure

#End Region

    Public Shared ReadOnly Property Pk_ConfiguracaoImpressaoRelatorioColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is the primary key because it was the first column added in GetTableSchema.
            ' Each of these accessors depends on that add order and builds the schema first if
            ' needed.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property NomeRelatorioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property NomeBarraImpressaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property MostrarRelatorioColumn() As TableSchema.TableColumn
        Get
            ' Index 4 is MostrarRelatorio, the fifth column added.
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

    Public Shared ReadOnly Property CertificacaoColumn() As TableSchema.TableColumn
        Get
            ' Index 9 is the last of the ten columns added.
            Return Schema.Columns(9)
        End Get
    End Property

End Class
#End Region

''' <summary>
'''  Esta classe "ContratoAlunoEmpresaCollection" representa uma coleção de objetos iguais.
''' </summary>
<Serializable()> _
Public Class ContratoAlunoEmpresaCollection
    Inherits ActiveList(Of ContratoAlunoEmpresa, ContratoAlunoEmpresaCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filtra uma colecao usando a expressão <i>Where</i>.
    ''' <remarks>Delete para uma coleção foi removido.</remarks>
    ''' </summary>
    Public Function Filter() As ContratoAlunoEmpresaCollection
        ' Uses the same filtering loop as the other collection: it runs backwards over the items,
        ' every Equals condition must hold, and removal happens in place.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ContratoAlunoEmpresa = Me(i)
            For Each where As Where In wheres
                Dim remove As Boolean = False
                'Now build the filter based on the typical SubSonic Where
                'parameters
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Calls Equals on the property value itself, which compares type as
                            ' well as value. An Integer property value 3 therefore does not equal
                            ' a Long parameter 3, and the item is removed.
                            If (Not val.Equals(where.ParameterValue)) Then remove = True
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

End Namespace
