' Maps the D_Professor table of the "SubSonicProviderIdentificacao" provider onto an active-record
' class, and gives its list type an in-memory Filter. The table schema is built once, the first
' time any constructor runs or Schema is read, and it is then registered with that provider. Typed
' properties read and write values through the column-name strings in Columns, while the shared
' ...Column properties return the same columns by position. Nullable integer, Boolean and date
' columns appear as plain values that fall back to a placeholder when null, and each has a paired
' ...HasValue property that reports or changes whether the column is null. The shared Insert and
' Update methods fill a new instance from their arguments and save it under the current user's
' name.
Imports System
Imports System.Data
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports SubSonic.DataService

Namespace DALIDENT
    ''' <summary>
    ''' Strongly-typed collection for the Professor class.
    ''' </summary>
    <Serializable()> _
    Partial Public Class ProfessorCollection
        Inherits ActiveList(Of Professor, ProfessorCollection)

        ''' <summary>
        ''' Trims this list in place against the conditions held in wheres and returns the same
        ''' instance, not a copy, so any other holder of the list also sees the removals. Only
        ''' conditions whose Comparison is Equals can drop an item; a condition with any other
        ''' comparison is evaluated but never removes anything. An item survives only if it matches
        ''' every Equals condition.
        ''' </summary>
        Public Function Filter() As ProfessorCollection
            ' The loop walks from the last index down so that removing item i shifts only items
            ' that have already been checked. A forward loop would skip whichever item slid into
            ' the removed slot.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Professor = Me(i)
                For Each Where As Where In wheres
                    ' The flag is reset for each condition, so it records only whether the current
                    ' condition fails.
                    Dim remove As Boolean = False
                    ' The column name is used as a property name, matched without regard to case.
                    ' For example, "PK_Professor" from Columns finds the property Pk_Professor.
                    Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If prop.CanRead Then
                        ' The value comes through the property getter, so a null nullable column
                        ' arrives as its placeholder rather than Nothing. An Equals condition on
                        ' FK_Escola with an Integer 0 therefore keeps records whose FK_Escola is
                        ' null as well as those that store 0.
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case Where.Comparison
                            Case Comparison.Equals
                                ' Object.Equals compares the boxed values by type as well as by
                                ' value, so an Integer 5 does not equal a Long 5 or the string
                                ' "5". The parameter value must carry the property's own type to
                                ' match.
                                If Not System.Object.Equals(val, Where.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    If remove Then
                        ' Exit For stops checking the remaining conditions once the item is gone,
                        ' so one item is never removed twice.
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function


    End Class


    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_Professor table.
    ''' </summary>
    <Serializable()> _
    Partial Public Class Professor
        Inherits ActiveRecord(Of Professor)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates a new, unsaved record. The schema is ensured first, then SetDefaults applies
        ''' defaults, then MarkNew flags the record so that a later Save inserts it.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is False, no defaults are applied at all, unlike the
        ''' parameterless constructor. When it is True, ForceDefaults runs in place of SetDefaults.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' This is the one place where the parameterless and the loading constructors apply
        ''' defaults.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by its primary key. Defaults are set before loading, so any column
        ''' the load fills replaces its default.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by any single column, such as one named by a string from Columns, e.g. New
        ''' Professor(Professor.Columns.Email, someAddress).
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this before touching a value, so the schema exists before any
        ''' column is set or loaded.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Builds the schema on demand while BaseSchema is still Nothing. This lets shared members
        ''' such as CreateQuery and the ...Column properties work before any instance has been
        ''' created.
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
        ''' The body runs only while IsSchemaInitialized is false, so later calls from constructors
        ''' and from Schema cost only that check. Columns are added in a fixed order that the shared
        ''' ...Column properties depend on: PK_Professor is index 0 and NumeroDeProcesso is index
        ''' 15. Inserting or reordering an Add here shifts every index after it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_Professor", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                schema.Columns = New TableSchema.TableColumnCollection()


                'NOTE: This may be of an unstable nature. Please set your provider to DBO
                schema.SchemaName = "dbo"

                ' The key is a non-nullable, auto-increment Int32, so the database assigns it on
                ' insert. Insert never sets it, while Update must supply it to pick the row.
                Dim colvarPk_Professor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPk_Professor.ColumnName = "PK_Professor"
                colvarPk_Professor.DataType = DbType.Int32
                colvarPk_Professor.MaxLength = 0
                colvarPk_Professor.AutoIncrement = True
                colvarPk_Professor.IsNullable = False
                colvarPk_Professor.IsPrimaryKey = True
                colvarPk_Professor.IsForeignKey = False
                colvarPk_Professor.IsReadOnly = False
                schema.Columns.Add(colvarPk_Professor)

                ' MaxLength is the character limit for text columns and 0 for fixed-size types.
                ' Nome, Email and NumID allow 255 characters; NomeReduzido, NumeroContribuinte,
                ' Telefone, CreatedBy and ModifiedBy allow 50.
                Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNome.ColumnName = "Nome"
                colvarNome.DataType = DbType.AnsiString
                colvarNome.MaxLength = 255
                colvarNome.AutoIncrement = False
                colvarNome.IsNullable = True
                colvarNome.IsPrimaryKey = False
                colvarNome.IsForeignKey = False
                colvarNome.IsReadOnly = False
                schema.Columns.Add(colvarNome)

                Dim colvarNomeReduzido As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNomeReduzido.ColumnName = "NomeReduzido"
                colvarNomeReduzido.DataType = DbType.AnsiString
                colvarNomeReduzido.MaxLength = 50
                colvarNomeReduzido.AutoIncrement = False
                colvarNomeReduzido.IsNullable = True
                colvarNomeReduzido.IsPrimaryKey = False
                colvarNomeReduzido.IsForeignKey = False
                colvarNomeReduzido.IsReadOnly = False
                schema.Columns.Add(colvarNomeReduzido)

                Dim colvarNumeroContribuinte As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNumeroContribuinte.ColumnName = "NumeroContribuinte"
                colvarNumeroContribuinte.DataType = DbType.AnsiString
                colvarNumeroContribuinte.MaxLength = 50
                colvarNumeroContribuinte.AutoIncrement = False
                colvarNumeroContribuinte.IsNullable = True
                colvarNumeroContribuinte.IsPrimaryKey = False
                colvarNumeroContribuinte.IsForeignKey = False
                colvarNumeroContribuinte.IsReadOnly = False
                schema.Columns.Add(colvarNumeroContribuinte)

                Dim colvarEmail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEmail.ColumnName = "Email"
                colvarEmail.DataType = DbType.AnsiString
                colvarEmail.MaxLength = 255
                colvarEmail.AutoIncrement = False
                colvarEmail.IsNullable = True
                colvarEmail.IsPrimaryKey = False
                colvarEmail.IsForeignKey = False
                colvarEmail.IsReadOnly = False
                schema.Columns.Add(colvarEmail)

                ' Apagado is a nullable Boolean. Its property reports null as False, and
                ' ApagadoHasValue exposes whether a value is stored.
                Dim colvarApagado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarApagado.ColumnName = "Apagado"
                colvarApagado.DataType = DbType.Boolean
                colvarApagado.MaxLength = 0
                colvarApagado.AutoIncrement = False
                colvarApagado.IsNullable = True
                colvarApagado.IsPrimaryKey = False
                colvarApagado.IsForeignKey = False
                colvarApagado.IsReadOnly = False
                schema.Columns.Add(colvarApagado)

                Dim colvarTelefone As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarTelefone.ColumnName = "Telefone"
                colvarTelefone.DataType = DbType.AnsiString
                colvarTelefone.MaxLength = 50
                colvarTelefone.AutoIncrement = False
                colvarTelefone.IsNullable = True
                colvarTelefone.IsPrimaryKey = False
                colvarTelefone.IsForeignKey = False
                colvarTelefone.IsReadOnly = False
                schema.Columns.Add(colvarTelefone)

                ' FK_Escola, like FK_Pessoal and NumeroDeProcesso, is a nullable Int32 that its
                ' property reads back as 0 when null.
                Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Escola.ColumnName = "FK_Escola"
                colvarFk_Escola.DataType = DbType.Int32
                colvarFk_Escola.MaxLength = 0
                colvarFk_Escola.AutoIncrement = False
                colvarFk_Escola.IsNullable = True
                colvarFk_Escola.IsPrimaryKey = False
                colvarFk_Escola.IsForeignKey = False
                colvarFk_Escola.IsReadOnly = False
                schema.Columns.Add(colvarFk_Escola)

                ' CreatedOn and ModifiedOn are nullable DateTime columns. Their properties return
                ' a fixed placeholder DateTime when the column is null.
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

                Dim colvarFk_Pessoal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Pessoal.ColumnName = "FK_Pessoal"
                colvarFk_Pessoal.DataType = DbType.Int32
                colvarFk_Pessoal.MaxLength = 0
                colvarFk_Pessoal.AutoIncrement = False
                colvarFk_Pessoal.IsNullable = True
                colvarFk_Pessoal.IsPrimaryKey = False
                colvarFk_Pessoal.IsForeignKey = False
                colvarFk_Pessoal.IsReadOnly = False
                schema.Columns.Add(colvarFk_Pessoal)

                Dim colvarProfessorExternoEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarProfessorExternoEscola.ColumnName = "ProfessorExternoEscola"
                colvarProfessorExternoEscola.DataType = DbType.Boolean
                colvarProfessorExternoEscola.MaxLength = 0
                colvarProfessorExternoEscola.AutoIncrement = False
                colvarProfessorExternoEscola.IsNullable = True
                colvarProfessorExternoEscola.IsPrimaryKey = False
                colvarProfessorExternoEscola.IsForeignKey = False
                colvarProfessorExternoEscola.IsReadOnly = False
                schema.Columns.Add(colvarProfessorExternoEscola)

                Dim colvarNumID As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNumID.ColumnName = "NumID"
                colvarNumID.DataType = DbType.AnsiString
                colvarNumID.MaxLength = 255
                colvarNumID.AutoIncrement = False
                colvarNumID.IsNullable = True
                colvarNumID.IsPrimaryKey = False
                colvarNumID.IsForeignKey = False
                colvarNumID.IsReadOnly = False
                schema.Columns.Add(colvarNumID)

                Dim colvarNumeroDeProcesso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNumeroDeProcesso.ColumnName = "NumeroDeProcesso"
                colvarNumeroDeProcesso.DataType = DbType.Int32
                colvarNumeroDeProcesso.MaxLength = 0
                colvarNumeroDeProcesso.AutoIncrement = False
                colvarNumeroDeProcesso.IsNullable = True
                colvarNumeroDeProcesso.IsPrimaryKey = False
                colvarNumeroDeProcesso.IsForeignKey = False
                colvarNumeroDeProcesso.IsReadOnly = False
                schema.Columns.Add(colvarNumeroDeProcesso)

                ' Schema returns BaseSchema exactly as assigned here, and the registration under
                ' "D_Professor" makes this table definition available from the provider by that
                ' name.
                BaseSchema = schema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_Professor", schema)
            End If
        End Sub

        ''' <summary>
        ''' Reading Schema builds the table definition if needed, so a query can be created before
        ''' any Professor exists.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        ''' <summary>
        ''' Every accessor reads and writes through the strings in Columns. The XML attribute is
        ''' spelled "Pk_Professor", while the database column is "PK_Professor".
        ''' </summary>
        <XmlAttribute("Pk_Professor")> _
        Public Property Pk_Professor() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Professor)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Professor, value)
            End Set
        End Property
        <XmlAttribute("Nome")> _
        Public Property Nome() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nome)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property
        <XmlAttribute("NomeReduzido")> _
        Public Property NomeReduzido() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeReduzido)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeReduzido, value)
            End Set
        End Property
        <XmlAttribute("NumeroContribuinte")> _
        Public Property NumeroContribuinte() As String
            Get
                Return GetColumnValue(Of String)(Columns.NumeroContribuinte)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NumeroContribuinte, value)
            End Set
        End Property
        <XmlAttribute("Email")> _
        Public Property Email() As String
            Get
                Return GetColumnValue(Of String)(Columns.Email)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Email, value)
            End Set
        End Property
        ''' <summary>
        ''' A null Apagado reads as False, so False here cannot tell an explicit False from no
        ''' value; ApagadoHasValue separates the two. Assigning this property always stores a
        ''' non-null Boolean.
        ''' </summary>
        <XmlAttribute("Apagado")> _
        Public Property Apagado() As Boolean
            Get
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado)
                If Not valueInDb.HasValue Then
                    Return False
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.Apagado, value)
            End Set
        End Property
        ''' <summary>
        ''' The setter never stores True. Assigning False clears the column to null; assigning True
        ''' fills a null column with False and leaves an existing value alone. For example, with
        ''' Apagado null, setting this to True stores False; with Apagado True, setting it to True
        ''' again keeps True. XmlIgnore leaves this out of XML, so serialized output carries only
        ''' the placeholder value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ApagadoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado)
                If Not value Then
                    SetColumnValue(Columns.Apagado, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Apagado, False)
                End If
            End Set
        End Property
        <XmlAttribute("Telefone")> _
        Public Property Telefone() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telefone)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Telefone, value)
            End Set
        End Property
        ''' <summary>
        ''' A null FK_Escola reads as 0, so 0 here stands for both a stored 0 and no value;
        ''' Fk_EscolaHasValue tells them apart.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        ''' <summary>
        ''' Assigning False writes Nothing to the column; assigning True only fills a null with 0.
        ''' For example, with FK_Escola at 7, setting True leaves 7, while setting False makes it
        ''' null, after which Fk_Escola reads 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' A null CreatedOn is returned as the fixed placeholder built here, not as Nothing.
        ''' CreatedOnHasValue shows whether the returned date is actually stored.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not valueInDb.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting True on a null column stores the same placeholder the getter returns. CreatedOn
        ''' reads the same afterwards, but the record now carries a real value that Save will write.
        ''' </summary>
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
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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
        ''' <summary>
        ''' Null handling and placeholder are the same as for CreatedOn.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not valueInDb.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        ''' <summary>
        ''' Assigning False clears ModifiedOn to null; assigning True fills only a null column, with
        ''' the getter's placeholder.
        ''' </summary>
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
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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
        ''' Follows the FK_Escola pattern: a null reads as 0 and assigning any Integer stores it as
        ''' non-null.
        ''' </summary>
        <XmlAttribute("Fk_Pessoal")> _
        Public Property Fk_Pessoal() As Integer
            Get
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Pessoal)
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Pessoal, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting True on a null FK_Pessoal stores 0; setting False clears it. An existing value
        ''' is never changed by setting True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_PessoalHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Pessoal).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Pessoal)
                If Not value Then
                    SetColumnValue(Columns.Fk_Pessoal, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Pessoal, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same null handling as Apagado: a null reads as False.
        ''' </summary>
        <XmlAttribute("ProfessorExternoEscola")> _
        Public Property ProfessorExternoEscola() As Boolean
            Get
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExternoEscola)
                If Not valueInDb.HasValue Then
                    Return False
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.ProfessorExternoEscola, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting False clears the column; setting True stores False only when the column is null,
        ''' so a stored True survives.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ProfessorExternoEscolaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExternoEscola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExternoEscola)
                If Not value Then
                    SetColumnValue(Columns.ProfessorExternoEscola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.ProfessorExternoEscola, False)
                End If
            End Set
        End Property
        <XmlAttribute("NumID")> _
        Public Property NumID() As String
            Get
                Return GetColumnValue(Of String)(Columns.NumID)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NumID, value)
            End Set
        End Property
        ''' <summary>
        ''' A null NumeroDeProcesso reads as 0, the same value a stored 0 gives.
        ''' </summary>
        <XmlAttribute("NumeroDeProcesso")> _
        Public Property NumeroDeProcesso() As Integer
            Get
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroDeProcesso)
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.NumeroDeProcesso, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting True on a null column stores 0; setting False clears it to null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property NumeroDeProcessoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroDeProcesso).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroDeProcesso)
                If Not value Then
                    SetColumnValue(Columns.NumeroDeProcesso, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.NumeroDeProcesso, 0)
                End If
            End Set
        End Property

#End Region


#Region "Columns Struct"
        ''' <summary>
        ''' These strings are the keys the property accessors pass to GetColumnValue and
        ''' SetColumnValue, and they are spelled as the ColumnName values in GetTableSchema, e.g.
        ''' Fk_Escola holds "FK_Escola". Changing one without the schema breaks the matching
        ''' accessor.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance variable; x fills that
            ''' requirement and holds no data.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_Professor As String = "PK_Professor"
            Public Shared Nome As String = "Nome"
            Public Shared NomeReduzido As String = "NomeReduzido"
            Public Shared NumeroContribuinte As String = "NumeroContribuinte"
            Public Shared Email As String = "Email"
            Public Shared Apagado As String = "Apagado"
            Public Shared Telefone As String = "Telefone"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Fk_Pessoal As String = "FK_Pessoal"
            Public Shared ProfessorExternoEscola As String = "ProfessorExternoEscola"
            Public Shared NumID As String = "NumID"
            Public Shared NumeroDeProcesso As String = "NumeroDeProcesso"
        End Structure
#End Region

#Region "Inserts and Updates"

        ''' <summary>
        ''' Builds a record through the parameterless constructor, so it is marked new and Save
        ''' inserts it, and the database generates PK_Professor. Each nullable column is given a
        ''' value here, so none is left null: passing 0 for varFk_Escola stores 0 rather than null,
        ''' and passing False for varApagado stores False.
        ''' </summary>
        Public Shared Sub Insert(ByVal varNome As String, ByVal varNomeReduzido As String, ByVal varNumeroContribuinte As String, ByVal varEmail As String, ByVal varApagado As Boolean, ByVal varTelefone As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Pessoal As Integer, ByVal varProfessorExternoEscola As Boolean, ByVal varNumID As String, ByVal varNumeroDeProcesso As Integer)
            Dim item As New Professor()

            item.Nome = varNome

            item.NomeReduzido = varNomeReduzido

            item.NumeroContribuinte = varNumeroContribuinte

            item.Email = varEmail

            item.Apagado = varApagado

            item.Telefone = varTelefone

            item.Fk_Escola = varFk_Escola

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_Pessoal = varFk_Pessoal

            item.ProfessorExternoEscola = varProfessorExternoEscola

            item.NumID = varNumID

            item.NumeroDeProcesso = varNumeroDeProcesso

            ' When a web request is active, the name passed to Save is taken from that request's
            ' user; otherwise it comes from the current thread's principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites all fifteen data columns of the row whose key is varPk_Professor, including
        ''' CreatedOn and CreatedBy. Callers must pass the existing creation values to keep them,
        ''' because no row is read before saving.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Professor As Integer, ByVal varNome As String, ByVal varNomeReduzido As String, ByVal varNumeroContribuinte As String, ByVal varEmail As String, ByVal varApagado As Boolean, ByVal varTelefone As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_Pessoal As Integer, ByVal varProfessorExternoEscola As Boolean, ByVal varNumID As String, ByVal varNumeroDeProcesso As Integer)
            Dim item As New Professor()

            item.Pk_Professor = varPk_Professor

            item.Nome = varNome

            item.NomeReduzido = varNomeReduzido

            item.NumeroContribuinte = varNumeroContribuinte

            item.Email = varEmail

            item.Apagado = varApagado

            item.Telefone = varTelefone

            item.Fk_Escola = varFk_Escola

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_Pessoal = varFk_Pessoal

            item.ProfessorExternoEscola = varProfessorExternoEscola

            item.NumID = varNumID

            item.NumeroDeProcesso = varNumeroDeProcesso

            ' The parameterless constructor marked the record as new. Clearing IsNew makes Save
            ' update the existing row instead of inserting another.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Shared Columns"

        ''' <summary>
        ''' Each ...Column property indexes Schema.Columns by position, so its index must match the
        ''' Add order in GetTableSchema. Reading any of them builds the schema first if needed.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
        Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        Public Shared ReadOnly Property NomeReduzidoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroContribuinteColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        ''' <summary>
        ''' Index 5 is the sixth column added, Apagado.
        ''' </summary>
        Public Shared ReadOnly Property ApagadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property
        ''' <summary>
        ''' Index 8 is CreatedOn, the first of the four audit columns at indexes 8 to 11.
        ''' </summary>
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property
        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
        ''' <summary>
        ''' Index 12 is FK_Pessoal, added after the audit columns.
        ''' </summary>
        Public Shared ReadOnly Property Fk_PessoalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property
        Public Shared ReadOnly Property ProfessorExternoEscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property
        Public Shared ReadOnly Property NumIDColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property
        ''' <summary>
        ''' Index 15 is NumeroDeProcesso, the last column added, so Schema.Columns holds sixteen
        ''' entries.
        ''' </summary>
        Public Shared ReadOnly Property NumeroDeProcessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

#End Region

    End Class

End Namespace
