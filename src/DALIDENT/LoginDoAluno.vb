Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DALIDENT
    ''' <summary>
    ''' Strongly-typed collection for the MatriculaComportamentoAluno class.
    ''' </summary>
    <Serializable()> _
    Public Class MatriculaComportamentoAlunoCollection
        Inherits ActiveList(Of MatriculaComportamentoAluno, MatriculaComportamentoAlunoCollection)
        Public Sub New()
        End Sub


        '''<summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        '''</summary>
        '''<returns>MatriculaComportamentoAlunoCollection</returns>
        Public Function Filter() As MatriculaComportamentoAlunoCollection
            ' Walks the list from the last index down to zero, so removing the current item never
            ' shifts an index still to be visited. With three items, removing index 2 leaves
            ' indexes 1 and 0 where they were.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As MatriculaComportamentoAluno = Me(i)
                ' Each criterion in the inherited wheres list is tested in turn against the same
                ' item. The item stays only if none of the criteria marks it for removal, so
                ' several criteria act together as a logical AND.
                For Each w As Where In wheres
                    Dim remove As Boolean = False
                    ' Finds a public instance property whose name matches the criterion's column
                    ' name, ignoring case, so "fk_aluno" finds a property named Fk_Aluno. Each
                    ' column name must name such a property, because GetProperty returns Nothing
                    ' when none matches and CanRead is then read from Nothing.
                    If ((item.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)).CanRead) Then
                        ' Reads the property value through reflection, so the filter works on the
                        ' values held in memory and never queries the database.
                        Dim val = item.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase).GetValue(item, Nothing)
                        ' Only the Equals comparison decides anything here. For any other
                        ' comparison, remove stays False, so that criterion keeps the item.
                        Select Case w.Comparison
                            Case Comparison.Equals
                                ' Object.Equals compares boxed values by value but also by type. A
                                ' boxed Integer 5 does not equal a boxed Long 5, so the parameter
                                ' value must have the property's own type. Two Nothing values
                                ' count as equal.
                                If Not (Object.Equals(val, w.ParameterValue)) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    ' After one criterion fails, the item is removed and the remaining criteria
                    ' are skipped. They could not bring the item back, and it is no longer in the
                    ' list.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same instance, now reduced in place. The caller's collection loses the
            ' filtered items too, and the result can be chained.
            Return Me
        End Function

    End Class

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the LoginDoAluno table.
    ''' </summary>
    <Serializable()> _
    Public Class LoginDoAluno
        Inherits ActiveRecord(Of LoginDoAluno)

        ''' <summary>
        ''' Builds a new, unsaved record. The schema is ensured first, then defaults are applied,
        ''' and MarkNew flags the record so that saving it inserts a row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, SetDefaults is not called here. With
        ''' useDatabaseDefaults False no defaults are applied at all; with True, ForceDefaults runs
        ''' instead. Either way the record is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            Me.SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row whose primary key equals keyID. Defaults are set before the load, so
        ''' values filled in by the load replace them.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by any single column. columnName should be one of the names held in Columns, which
        ''' match the ColumnName values declared in GetTableSchema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this first, so the table schema exists before any column value
        ''' is read or written.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Lazy accessor that builds the schema on first use. Shared members such as CreateQuery
        ''' and the column properties below can then work before any instance has been constructed.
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
        ''' Builds the table description only once, guarded by IsSchemaInitialized. Columns are
        ''' added in a fixed order, and the shared XxxColumn properties read them back by position 0
        ''' to 7. Adding, removing or reordering a column here must be matched in those properties.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                ' Binds the table to the provider named "SubSonicProviderIdentificacao". The same
                ' name is used when the schema is registered at the end, so the two strings must
                ' stay equal.
                Dim tbl As TableSchema.Table = New TableSchema.Table("LoginDoAluno", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                tbl.Columns = New TableSchema.TableColumnCollection()
                tbl.SchemaName = "dbo"

                Dim colvarPk_LoginDoAluno As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarPk_LoginDoAluno.ColumnName = "PK_LoginDoAluno"
                colvarPk_LoginDoAluno.DataType = DbType.Int32
                colvarPk_LoginDoAluno.MaxLength = 0
                ' An auto-increment primary key, so the database assigns the value when a new row
                ' is inserted.
                colvarPk_LoginDoAluno.AutoIncrement = True
                colvarPk_LoginDoAluno.IsNullable = False
                colvarPk_LoginDoAluno.IsPrimaryKey = True
                colvarPk_LoginDoAluno.IsForeignKey = False
                colvarPk_LoginDoAluno.IsReadOnly = False
                tbl.Columns.Add(colvarPk_LoginDoAluno)

                Dim colvarFk_Aluno As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarFk_Aluno.ColumnName = "FK_Aluno"
                colvarFk_Aluno.DataType = DbType.Int32
                colvarFk_Aluno.MaxLength = 0
                colvarFk_Aluno.AutoIncrement = False
                ' Nullable in the table. The Fk_Aluno property reads null as 0, and
                ' Fk_AlunoHasValue tells the two apart.
                colvarFk_Aluno.IsNullable = True
                colvarFk_Aluno.IsPrimaryKey = False
                colvarFk_Aluno.IsForeignKey = False
                colvarFk_Aluno.IsReadOnly = False
                tbl.Columns.Add(colvarFk_Aluno)

                Dim colvarLogin As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarLogin.ColumnName = "Login"
                colvarLogin.DataType = DbType.AnsiString
                ' AnsiString with a maximum of 50 characters. Password, CreatedBy and ModifiedBy
                ' use the same type and limit.
                colvarLogin.MaxLength = 50
                colvarLogin.AutoIncrement = False
                colvarLogin.IsNullable = True
                colvarLogin.IsPrimaryKey = False
                colvarLogin.IsForeignKey = False
                colvarLogin.IsReadOnly = False
                tbl.Columns.Add(colvarLogin)

                Dim colvarPassword As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarPassword.ColumnName = "Password"
                colvarPassword.DataType = DbType.AnsiString
                colvarPassword.MaxLength = 50
                colvarPassword.AutoIncrement = False
                colvarPassword.IsNullable = True
                colvarPassword.IsPrimaryKey = False
                colvarPassword.IsForeignKey = False
                colvarPassword.IsReadOnly = False
                tbl.Columns.Add(colvarPassword)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tbl.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tbl.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tbl.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tbl.Columns.Add(colvarModifiedBy)

                ' Assigning BaseSchema is what the Schema property checks. Registering the table
                ' with the provider makes it known there under the name "LoginDoAluno".
                BaseSchema = tbl
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("LoginDoAluno", tbl)
            End If
        End Sub

        ''' <summary>
        ''' Going through Schema guarantees the table description is built before the query is
        ''' created.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

        <XmlAttribute("Pk_LoginDoAluno")> _
        Public Property Pk_LoginDoAluno() As Integer
            Get
                ' Values are read and written through the base class by column name, using the
                ' strings held in Columns.
                Return GetColumnValue(Of Integer)(LoginDoAluno.Columns.Pk_LoginDoAluno)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(LoginDoAluno.Columns.Pk_LoginDoAluno, value)
            End Set
        End Property

        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                ' A null column reads as 0, so a stored null and a stored 0 look alike here. Check
                ' Fk_AlunoHasValue to tell them apart.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(LoginDoAluno.Columns.Fk_Aluno)
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a number. To store null, set Fk_AlunoHasValue to False
                ' instead.
                SetColumnValue(LoginDoAluno.Columns.Fk_Aluno, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(LoginDoAluno.Columns.Fk_Aluno).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False clears the column to null. Setting True writes 0 only when the
                ' column is null and leaves an existing value alone: a stored 7 stays 7.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(LoginDoAluno.Columns.Fk_Aluno)
                If Not value Then
                    SetColumnValue(LoginDoAluno.Columns.Fk_Aluno, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(LoginDoAluno.Columns.Fk_Aluno, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Login")> _
        Public Property Login() As String
            Get
                ' Returns the stored string as is. A null column gives Nothing rather than an
                ' empty string.
                Return GetColumnValue(Of String)(LoginDoAluno.Columns.Login)
            End Get
            Set(ByVal value As String)
                SetColumnValue(LoginDoAluno.Columns.Login, value)
            End Set
        End Property

        <XmlAttribute("Password")> _
        Public Property Password() As String
            Get
                Return GetColumnValue(Of String)(LoginDoAluno.Columns.Password)
            End Get
            Set(ByVal value As String)
                SetColumnValue(LoginDoAluno.Columns.Password, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.CreatedOn)
                If Not valueInDb.HasValue Then
                    ' A null date reads as a fixed placeholder date. That placeholder cannot be
                    ' told from a stored identical date without checking CreatedOnHasValue.
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                ' Always stores a date. Clearing the column to null is done only through
                ' CreatedOnHasValue.
                SetColumnValue(LoginDoAluno.Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.CreatedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rules as Fk_AlunoHasValue: False clears to null, and True fills in a value
                ' only when the column is null.
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(LoginDoAluno.Columns.CreatedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    ' Stores the same placeholder the getter returns for null, so reading
                    ' CreatedOn gives the same value before and after this call.
                    SetColumnValue(LoginDoAluno.Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                Return GetColumnValue(Of String)(LoginDoAluno.Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(LoginDoAluno.Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.ModifiedOn)
                If Not valueInDb.HasValue Then
                    ' Same placeholder rule as CreatedOn. Use ModifiedOnHasValue to learn whether
                    ' a real value is stored.
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(LoginDoAluno.Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.ModifiedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False clears ModifiedOn to null. True writes the placeholder only when the
                ' column is currently null.
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(LoginDoAluno.Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(LoginDoAluno.Columns.ModifiedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(LoginDoAluno.Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy() As String
            Get
                Return GetColumnValue(Of String)(LoginDoAluno.Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(LoginDoAluno.Columns.ModifiedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Creates and saves a new row in one call. Because the parameters are plain Integer and
        ''' DateTime, FK_Aluno, CreatedOn and ModifiedOn are always written with values and never as
        ''' null. PK_LoginDoAluno is left for the database to assign.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varLogin As String, ByVal varPassword As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As LoginDoAluno = New LoginDoAluno()
            item.Fk_Aluno = varFk_Aluno
            item.Login = varLogin
            item.Password = varPassword
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' HttpContext.Current is Nothing outside an ASP.NET request, such as on a background
            ' thread or in a console run. The name then comes from the thread's current principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes every column from the arguments without first loading the row. Callers must pass
        ''' the current values of any fields they do not mean to change, including the audit fields.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_LoginDoAluno As Integer, ByVal varFk_Aluno As Integer, ByVal varLogin As String, ByVal varPassword As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As LoginDoAluno = New LoginDoAluno()
            ' The key chooses which row is overwritten. If no row has this key, nothing matches
            ' it.
            item.Pk_LoginDoAluno = varPk_LoginDoAluno
            item.Fk_Aluno = varFk_Aluno
            item.Login = varLogin
            item.Password = varPassword
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Set after all the setters and before Save, so the record counts as an existing row
            ' and saving it issues an update instead of an insert.
            item.IsNew = False
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        Public Shared ReadOnly Property Pk_LoginDoAlunoColumn() As TableSchema.TableColumn
            Get
                ' Position 0 is the first column added in GetTableSchema, PK_LoginDoAluno. The
                ' properties below follow the same order.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
            Get
                ' Position 1, the second column added: FK_Aluno.
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property LoginColumn() As TableSchema.TableColumn
            Get
                ' Position 2, the Login column.
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property PasswordColumn() As TableSchema.TableColumn
            Get
                ' Position 3, the Password column.
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                ' Position 4, the CreatedOn column.
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                ' Position 5, the CreatedBy column.
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                ' Position 6, the ModifiedOn column.
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                ' Position 7, the last column added: ModifiedBy.
                Return Schema.Columns(7)
            End Get
        End Property

        ''' <summary>
        ''' Holds the column names as shared strings. They are used as keys by the property getters
        ''' and setters, and they must equal the ColumnName values set in GetTableSchema character
        ''' for character, apart from case where the underlying lookup ignores it.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            ''' <summary>
            ''' The key column name keeps the table's own upper-case prefix, which differs from the
            ''' property name Pk_LoginDoAluno.
            ''' </summary>
            Public Shared Pk_LoginDoAluno As String = "PK_LoginDoAluno"
            Public Shared Fk_Aluno As String = "FK_Aluno"
            Public Shared Login As String = "Login"
            Public Shared Password As String = "Password"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure
    End Class

End Namespace
