' Maps rows of the dbo.M_ActasDireccaoCursoOutrosElementos table to SubSonic ActiveRecord objects,
' each holding a parent acta key, a discipline, a professor, an e-mail, a user key and audit
' columns. Every constructor first builds the shared table schema, which is created once, stored
' in BaseSchema and registered with the SubSonicProvider so queries can find it. Typed properties
' read and write column values through the name strings in Columns, and the nullable integer and
' date columns get companion HasValue properties for reading or setting null. Shared Insert and
' Update fill a new object from their arguments and save it under the current user's name. The
' *Column properties return schema columns by position, so they must stay in step with the order
' of the Add calls in GetTableSchema.
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL


    <Serializable()> _
    Public Class ActasDireccaoCursoOutrosElemento
        Inherits ActiveRecord(Of ActasDireccaoCursoOutrosElemento)

#Region " Constructors "
        ''' <summary>
        ''' The schema must exist before SetDefaults and MarkNew run, because both work on the
        ''' column list; MarkNew flags the object so a later Save inserts a row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls SetDefaults. Defaults are
        ''' forced only when the flag is True, so with False the record starts with neither kind of
        ''' default.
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
        ''' Builds the schema and applies defaults before LoadByKey, so the loaded row's values are
        ''' mapped onto an already initialised column set.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Same order as the key constructor, but the row is located by matching the given column
        ''' name to the given value instead of by primary key.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
#End Region

#Region " Schema and Query Accessor  "
        ''' <summary>
        ''' Every constructor and the Schema property route through here, so the table definition is
        ''' in place before any column value is touched.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema lazily, so shared helpers such as CreateQuery and the *Column
        ''' properties work even if no instance has been created yet.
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
        ''' The IsSchemaInitialized guard makes the build run at most once; later calls return
        ''' without recreating columns or re-registering the schema with the provider.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("M_ActasDireccaoCursoOutrosElementos", TableType.Table, DataService.GetInstance("SubSonicProvider"))

                ' Starts from an empty collection; the order of the following Add calls fixes the
                ' indexes 0 to 9 used by the *Column properties.
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPk_ActaDireccaoCursoOutrosElementos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPk_ActaDireccaoCursoOutrosElementos.ColumnName = "PK_ActaDireccaoCursoOutrosElementos"
                colvarPk_ActaDireccaoCursoOutrosElementos.DataType = DbType.Int32
                colvarPk_ActaDireccaoCursoOutrosElementos.MaxLength = 0
                ' Auto-increment primary key, so the database assigns the value on insert and
                ' Insert never sets it.
                colvarPk_ActaDireccaoCursoOutrosElementos.AutoIncrement = True
                colvarPk_ActaDireccaoCursoOutrosElementos.IsNullable = False
                colvarPk_ActaDireccaoCursoOutrosElementos.IsPrimaryKey = True
                colvarPk_ActaDireccaoCursoOutrosElementos.IsForeignKey = False
                colvarPk_ActaDireccaoCursoOutrosElementos.IsReadOnly = False

                ' Index 0, read back by Pk_ActaDireccaoCursoOutrosElementosColumn.
                schema.Columns.Add(colvarPk_ActaDireccaoCursoOutrosElementos)

                Dim colvarFk_ActaDireccaoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_ActaDireccaoCurso.ColumnName = "FK_ActaDireccaoCurso"
                colvarFk_ActaDireccaoCurso.DataType = DbType.Int32
                colvarFk_ActaDireccaoCurso.MaxLength = 0
                colvarFk_ActaDireccaoCurso.AutoIncrement = False
                colvarFk_ActaDireccaoCurso.IsNullable = True
                colvarFk_ActaDireccaoCurso.IsPrimaryKey = False
                ' The column is stored as a plain nullable Int32 and is not marked as a foreign
                ' key in this schema.
                colvarFk_ActaDireccaoCurso.IsForeignKey = False
                colvarFk_ActaDireccaoCurso.IsReadOnly = False

                schema.Columns.Add(colvarFk_ActaDireccaoCurso)

                Dim colvarDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDisciplina.ColumnName = "Disciplina"
                ' AnsiString maps to a non-Unicode varchar column; MaxLength 255 is the declared
                ' width.
                colvarDisciplina.DataType = DbType.AnsiString
                colvarDisciplina.MaxLength = 255
                colvarDisciplina.AutoIncrement = False
                colvarDisciplina.IsNullable = True
                colvarDisciplina.IsPrimaryKey = False
                colvarDisciplina.IsForeignKey = False
                colvarDisciplina.IsReadOnly = False

                schema.Columns.Add(colvarDisciplina)

                Dim colvarProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarProfessor.ColumnName = "Professor"
                colvarProfessor.DataType = DbType.AnsiString
                colvarProfessor.MaxLength = 255
                colvarProfessor.AutoIncrement = False
                colvarProfessor.IsNullable = True
                colvarProfessor.IsPrimaryKey = False
                colvarProfessor.IsForeignKey = False
                colvarProfessor.IsReadOnly = False

                schema.Columns.Add(colvarProfessor)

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
                ' Audit user names are limited to 50 characters here, shorter than the 255 used
                ' for the text data columns.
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

                Dim colvarFk_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Utilizador.ColumnName = "FK_Utilizador"
                colvarFk_Utilizador.DataType = DbType.Int32
                colvarFk_Utilizador.MaxLength = 0
                colvarFk_Utilizador.AutoIncrement = False
                colvarFk_Utilizador.IsNullable = True
                colvarFk_Utilizador.IsPrimaryKey = False
                colvarFk_Utilizador.IsForeignKey = False
                colvarFk_Utilizador.IsReadOnly = False

                schema.Columns.Add(colvarFk_Utilizador)

                Dim colvarEMail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEMail.ColumnName = "EMail"
                colvarEMail.DataType = DbType.AnsiString
                colvarEMail.MaxLength = 255
                colvarEMail.AutoIncrement = False
                colvarEMail.IsNullable = True
                colvarEMail.IsPrimaryKey = False
                colvarEMail.IsForeignKey = False
                colvarEMail.IsReadOnly = False

                schema.Columns.Add(colvarEMail)

                ' BaseSchema is set before registration so the Schema property returns this
                ' instance from now on.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ActasDireccaoCursoOutrosElementos", schema)
            End If
        End Sub

        ''' <summary>
        ''' Going through Schema guarantees the table definition is built before the Query is
        ''' constructed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " Props "

        <XmlAttribute("Pk_ActaDireccaoCursoOutrosElementos")> _
        Public Property Pk_ActaDireccaoCursoOutrosElementos() As Integer
            Get
                ' The key column is declared non-nullable, so it is read directly as Integer with
                ' no null handling.
                Return GetColumnValue(Of Integer)(Columns.Pk_ActaDireccaoCursoOutrosElementos)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ActaDireccaoCursoOutrosElementos, value)
            End Set
        End Property

        <XmlAttribute("Fk_ActaDireccaoCurso")> _
        Public Property Fk_ActaDireccaoCurso() As Integer
            Get
                ' Nothing for an Integer is 0, so a null column reads as 0 and cannot be told
                ' apart from a stored 0 except through Fk_ActaDireccaoCursoHasValue.
                Dim varFk_ActaDireccaoCurso As Integer = Nothing
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso)
                If temp.HasValue Then
                    varFk_ActaDireccaoCurso = temp.Value
                End If
                Return varFk_ActaDireccaoCurso
            End Get
            Set(ByVal value As Integer)
                ' An Integer can never be null, so this setter always stores a value; clearing the
                ' column needs Fk_ActaDireccaoCursoHasValue = False.
                SetColumnValue(Columns.Fk_ActaDireccaoCurso, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_ActaDireccaoCursoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores null. Setting True on a null column stores 0. Setting True
                ' on a column that already holds, for example, 7 leaves the 7 untouched.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso)
                If Not value Then
                    SetColumnValue(Columns.Fk_ActaDireccaoCurso, Nothing)
                ElseIf value And (Not temp.HasValue) Then
                    SetColumnValue(Columns.Fk_ActaDireccaoCurso, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Disciplina")> _
        Public Property Disciplina() As String
            Get
                Return GetColumnValue(Of String)(Columns.Disciplina)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Disciplina, value)
            End Set
        End Property

        <XmlAttribute("Professor")> _
        Public Property Professor() As String
            Get
                Return GetColumnValue(Of String)(Columns.Professor)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Professor, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As Date
            Get
                ' A null CreatedOn reads as 1 January 1900 rather than Date's own default of 1
                ' January 0001.
                Dim varCreatedOn As Date = Nothing
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If temp.HasValue Then
                    varCreatedOn = temp.Value
                Else
                    ' Example: a row with CreatedOn null returns 1900-01-01; only
                    ' CreatedOnHasValue reveals that the column is really null.
                    varCreatedOn = New DateTime(1900, 1, 1)
                End If
                Return varCreatedOn
            End Get
            Set(ByVal value As Date)
                ' The Date argument cannot be null, so every assignment stores a real date; use
                ' CreatedOnHasValue = False to clear it.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And (Not temp.HasValue) Then
                    ' Filling a null date with 1900-01-01 matches the getter's fallback, so
                    ' reading CreatedOn gives the same date before and after this set.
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
        Public Property ModifiedOn() As Date
            Get
                ' Same null handling as CreatedOn: a null column reads as 1 January 1900.
                Dim varModifiedOn As Date = Nothing
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If temp.HasValue Then
                    varModifiedOn = temp.Value
                Else
                    varModifiedOn = New DateTime(1900, 1, 1)
                End If
                Return varModifiedOn
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' False clears ModifiedOn; True fills a null column with 1900-01-01 and leaves an
                ' existing date alone.
                Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And (Not temp.HasValue) Then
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

        <XmlAttribute("Fk_Utilizador")> _
        Public Property Fk_Utilizador() As Integer
            Get
                ' A null user key reads as 0; use Fk_UtilizadorHasValue to tell null from a stored
                ' 0.
                Dim varFk_Utilizador As Integer = Nothing
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
                If temp.HasValue Then
                    varFk_Utilizador = temp.Value
                End If
                Return varFk_Utilizador
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Utilizador, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_UtilizadorHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' False stores null; True stores 0 only when the column is currently null.
                Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Utilizador)
                If Not value Then
                    SetColumnValue(Columns.Fk_Utilizador, Nothing)
                ElseIf value And (Not temp.HasValue) Then
                    SetColumnValue(Columns.Fk_Utilizador, 0)
                End If
            End Set
        End Property

        <XmlAttribute("EMail")> _
        Public Property EMail() As String
            Get
                Return GetColumnValue(Of String)(Columns.EMail)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EMail, value)
            End Set
        End Property
#End Region

#Region " Insert "
        ''' <summary>
        ''' Both key arguments are Integers and both dates are Dates, so a row inserted this way
        ''' always has non-null values in those columns; a key passed as 0 is stored as 0, not null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_ActaDireccaoCurso As Integer, ByVal varDisciplina As String, ByVal varProfessor As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varFk_Utilizador As Integer, ByVal varEMail As String)
            ' The parameterless constructor marks the item new, so Save below issues an insert and
            ' the database assigns the primary key.
            Dim item As ActasDireccaoCursoOutrosElemento = New ActasDireccaoCursoOutrosElemento()

            item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
            item.Disciplina = varDisciplina
            item.Professor = varProfessor
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Fk_Utilizador = varFk_Utilizador
            item.EMail = varEMail

            ' Inside a web request, the audit user is the request's identity; elsewhere it falls
            ' back to the current thread principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region " Update "
        ''' <summary>
        ''' Writes a full row without loading it first, so every column, including CreatedOn and
        ''' CreatedBy, is overwritten with the arguments given.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ActaDireccaoCursoOutrosElementos As Integer, ByVal varFk_ActaDireccaoCurso As Integer, ByVal varDisciplina As String, ByVal varProfessor As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varFk_Utilizador As Integer, ByVal varEMail As String)
            Dim item As ActasDireccaoCursoOutrosElemento = New ActasDireccaoCursoOutrosElemento()

            ' The primary key chooses which row the update targets.
            item.Pk_ActaDireccaoCursoOutrosElementos = varPk_ActaDireccaoCursoOutrosElementos
            item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
            item.Disciplina = varDisciplina
            item.Professor = varProfessor
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Fk_Utilizador = varFk_Utilizador
            item.EMail = varEMail

            ' Clearing IsNew makes Save update the existing row instead of inserting a new one.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub
#End Region

#Region " Columns Struct "
        ''' <summary>
        ''' Index 0 is valid only because the primary key column is the first one added in
        ''' GetTableSchema; the same position rule holds for every property below.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ActaDireccaoCursoOutrosElementosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ActaDireccaoCursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property EMailColumn() As TableSchema.TableColumn
            Get
                ' Index 9, the last column added, the e-mail column.
                Return Schema.Columns(9)
            End Get
        End Property

        ''' <summary>
        ''' Holds the database column names used by every property accessor; they must match the
        ''' ColumnName values set in GetTableSchema exactly.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' These are shared mutable fields, not constants, so assigning one at runtime changes
            ''' which column every instance reads and writes.
            ''' </summary>
            Public Shared Pk_ActaDireccaoCursoOutrosElementos As String = "PK_ActaDireccaoCursoOutrosElementos"
            Public Shared Fk_ActaDireccaoCurso As String = "FK_ActaDireccaoCurso"
            Public Shared Disciplina As String = "Disciplina"
            Public Shared Professor As String = "Professor"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Fk_Utilizador As String = "FK_Utilizador"
            Public Shared EMail As String = "EMail"

            Public x As Integer
        End Structure

#End Region


    End Class

End Namespace
