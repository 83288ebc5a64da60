' Maps the M_LinhaMatriculaRegistoAvaliacao table to a SubSonic active record. The table schema is
' built once, on first need, registered with the "SubSonicProvider" data provider, and shared by
' all instances. Typed properties read and write column values by name through the Columns
' structure. Nullable database columns are exposed as plain values with fallbacks (0, or a fixed
' sentinel DateTime), each paired with a HasValue flag that tells a real value from null. Shared
' Insert and Update methods build an item from flat arguments and save it under the current user's
' name.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Active record class for the M_LinhaMatriculaRegistoAvaliacao table.
    ''' </summary>
    <Serializable()> _
    Public Class LinhaMatriculaRegistoAvaliacao
        Inherits ActiveRecord(Of LinhaMatriculaRegistoAvaliacao)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record: it ensures the schema exists, applies the ActiveRecord
        ''' defaults through SetDefaults, and marks the object as new so that Save inserts it.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, the column defaults come from ForceDefaults. When it
        ''' is False, no defaults are applied at all, because SetDefaults is not called on this
        ''' path. In both cases the object is marked new.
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
        ''' Builds the schema, applies defaults, then loads the row whose primary key equals keyID
        ''' into this instance.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the row where columnName equals columnValue. columnName must be a database column
        ''' name such as those in the Columns structure.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor and the Schema property call this first, so column lookups never run
        ''' against an unbuilt schema.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Lazily builds the schema the first time BaseSchema is found empty, so shared callers
        ''' such as CreateQuery and the *Column properties work even before any instance exists.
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
            ' IsSchemaInitialized stops the columns being declared and registered a second time
            ' when several constructors or accessors reach this method.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("M_LinhaMatriculaRegistoAvaliacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkLinhaMatriculaRegistoAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' The primary key is auto-increment and not nullable, so the database assigns its
                ' value on insert and the Pk property reads it without null handling.
                colvarPkLinhaMatriculaRegistoAvaliacao.ColumnName = "PK_LinhaMatriculaRegistoAvaliacao"
                colvarPkLinhaMatriculaRegistoAvaliacao.DataType = DbType.Int32
                colvarPkLinhaMatriculaRegistoAvaliacao.MaxLength = 0
                colvarPkLinhaMatriculaRegistoAvaliacao.AutoIncrement = True
                colvarPkLinhaMatriculaRegistoAvaliacao.IsNullable = False
                colvarPkLinhaMatriculaRegistoAvaliacao.IsPrimaryKey = True
                colvarPkLinhaMatriculaRegistoAvaliacao.IsForeignKey = False
                colvarPkLinhaMatriculaRegistoAvaliacao.IsReadOnly = False
                ' The order of these Add calls fixes each column's position in Schema.Columns. The
                ' *Column properties below read by index 0 to 6, so adding or reordering columns
                ' here must keep those indexes aligned.
                schema.Columns.Add(colvarPkLinhaMatriculaRegistoAvaliacao)

                Dim colvarFkLinhaMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkLinhaMatricula.ColumnName = "FK_LinhaMatricula"
                colvarFkLinhaMatricula.DataType = DbType.Int32
                colvarFkLinhaMatricula.MaxLength = 0
                colvarFkLinhaMatricula.AutoIncrement = False
                colvarFkLinhaMatricula.IsNullable = True
                colvarFkLinhaMatricula.IsPrimaryKey = False
                colvarFkLinhaMatricula.IsForeignKey = True
                colvarFkLinhaMatricula.IsReadOnly = False
                ' ForeignKeyTableName records that this column refers to M_LinhaMatricula, the
                ' same table the LinhaMatricula property fetches from.
                colvarFkLinhaMatricula.ForeignKeyTableName = "M_LinhaMatricula"
                schema.Columns.Add(colvarFkLinhaMatricula)

                Dim colvarDataAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDataAvaliacao.ColumnName = "DataAvaliacao"
                colvarDataAvaliacao.DataType = DbType.DateTime
                colvarDataAvaliacao.MaxLength = 0
                colvarDataAvaliacao.AutoIncrement = False
                colvarDataAvaliacao.IsNullable = True
                colvarDataAvaliacao.IsPrimaryKey = False
                colvarDataAvaliacao.IsForeignKey = False
                colvarDataAvaliacao.IsReadOnly = False
                schema.Columns.Add(colvarDataAvaliacao)

                Dim colvarTipoAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarTipoAvaliacao.ColumnName = "TipoAvaliacao"
                colvarTipoAvaliacao.DataType = DbType.AnsiString
                ' The text columns are AnsiString with MaxLength 255; the numeric and date columns
                ' use 0 because no length applies to them.
                colvarTipoAvaliacao.MaxLength = 255
                colvarTipoAvaliacao.AutoIncrement = False
                colvarTipoAvaliacao.IsNullable = True
                colvarTipoAvaliacao.IsPrimaryKey = False
                colvarTipoAvaliacao.IsForeignKey = False
                colvarTipoAvaliacao.IsReadOnly = False
                schema.Columns.Add(colvarTipoAvaliacao)

                Dim colvarNota As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNota.ColumnName = "Nota"
                colvarNota.DataType = DbType.Double
                colvarNota.MaxLength = 0
                colvarNota.AutoIncrement = False
                colvarNota.IsNullable = True
                colvarNota.IsPrimaryKey = False
                colvarNota.IsForeignKey = False
                colvarNota.IsReadOnly = False
                schema.Columns.Add(colvarNota)

                Dim colvarComentarios As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarComentarios.ColumnName = "Comentarios"
                colvarComentarios.DataType = DbType.AnsiString
                colvarComentarios.MaxLength = 255
                colvarComentarios.AutoIncrement = False
                colvarComentarios.IsNullable = True
                colvarComentarios.IsPrimaryKey = False
                colvarComentarios.IsForeignKey = False
                colvarComentarios.IsReadOnly = False
                schema.Columns.Add(colvarComentarios)

                Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkProfessor.ColumnName = "FK_Professor"
                colvarFkProfessor.DataType = DbType.Int32
                colvarFkProfessor.MaxLength = 0
                colvarFkProfessor.AutoIncrement = False
                colvarFkProfessor.IsNullable = True
                colvarFkProfessor.IsPrimaryKey = False
                colvarFkProfessor.IsForeignKey = False
                colvarFkProfessor.IsReadOnly = False
                schema.Columns.Add(colvarFkProfessor)

                ' BaseSchema is assigned before the provider registration, so the Schema property
                ' sees an initialized schema from this point on.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_LinhaMatriculaRegistoAvaliacao", schema)
            End If
        End Sub

#End Region

#Region "Query Accessor"

        Public Shared Function CreateQuery() As Query
            ' Going through the Schema property rather than BaseSchema guarantees the schema is
            ' built before the Query is constructed.
            Return New Query(Schema)
        End Function

#End Region

#Region "Properties"

        <XmlAttribute("Pk_LinhaMatriculaRegistoAvaliacao")> _
        Public Property Pk_LinhaMatriculaRegistoAvaliacao() As Integer
            Get
                ' Read without a Nullable wrapper because the primary key column is declared not
                ' nullable.
                Return GetColumnValue(Of Integer)(Columns.Pk_LinhaMatriculaRegistoAvaliacao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_LinhaMatriculaRegistoAvaliacao, value)
            End Set
        End Property


        <XmlAttribute("Fk_LinhaMatricula")> _
        Public Property Fk_LinhaMatricula() As Integer
            Get
                ' A null foreign key reads as 0, so 0 cannot be told apart from null here;
                ' Fk_LinhaMatriculaHasValue makes that distinction.
                Dim nullableValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
                If Not nullableValue.HasValue Then
                    Return 0
                Else
                    Return nullableValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Assigning any Integer, 0 included, stores a value, so Fk_LinhaMatriculaHasValue
                ' becomes True afterwards.
                SetColumnValue(Columns.Fk_LinhaMatricula, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_LinhaMatriculaHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False clears the column to null. Setting True fills in 0 only when the
                ' column is currently null and otherwise keeps the stored value. For example, with
                ' 7 stored, True leaves 7, while False makes the getter return 0 and HasValue
                ' return False.
                Dim val As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
                If (Not value) Then
                    SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)
                ElseIf (value And (Not val.HasValue)) Then
                    SetColumnValue(Columns.Fk_LinhaMatricula, 0)
                End If
            End Set
        End Property

        <XmlAttribute("DataAvaliacao")> _
        Public Property DataAvaliacao() As DateTime
            Get
                Dim ret As DateTime
                ' A null date reads as a fixed sentinel DateTime rather than DateTime.MinValue, so
                ' callers that test for a missing date must compare with that sentinel or use
                ' DataAvaliacaoHasValue.
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAvaliacao)
                If (val.HasValue) Then
                    ret = val.Value
                Else
                    ret = New DateTime(1900, 1, 1)
                End If
                Return ret
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataAvaliacao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DataAvaliacaoHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAvaliacao).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Follows the same rule as the other HasValue setters. True on a null column
                ' stores the same sentinel DateTime that the getter returns for null, so the
                ' visible value stays the same while HasValue changes from False to True.
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAvaliacao)
                If (Not value) Then
                    SetColumnValue(Columns.DataAvaliacao, Nothing)
                ElseIf (value And (Not val.HasValue)) Then
                    SetColumnValue(Columns.DataAvaliacao, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("TipoAvaliacao")> _
        Public Property TipoAvaliacao() As String
            Get
                ' Unlike the numeric and date properties, the string columns are returned as
                ' stored, with no fallback value substituted.
                Return GetColumnValue(Of String)(Columns.TipoAvaliacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TipoAvaliacao, value)
            End Set
        End Property

        <XmlAttribute("Nota")> _
        Public Property Nota() As Double
            Get
                ' A null grade reads as 0.0, which is also a legitimate grade; NotaHasValue
                ' separates a grade of zero from a missing one.
                Dim nullableValue As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.Nota)
                If Not nullableValue.HasValue Then
                    Return CDbl(0)
                Else
                    Return nullableValue.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.Nota, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property NotaHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Double))(Columns.Nota).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True stores 0 only when no grade is present; False clears the grade to null.
                Dim val As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.Nota)
                If (Not value) Then
                    SetColumnValue(Columns.Nota, Nothing)
                ElseIf (value And (Not val.HasValue)) Then
                    SetColumnValue(Columns.Nota, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Comentarios")> _
        Public Property Comentarios() As String
            Get
                Return GetColumnValue(Of String)(Columns.Comentarios)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Comentarios, value)
            End Set
        End Property


        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                ' Follows the same null-to-0 rule as Fk_LinhaMatricula.
                Dim nullableValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor)
                If Not nullableValue.HasValue Then
                    Return 0
                Else
                    Return nullableValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same set rule as the other HasValue setters: clear on False, default to 0 only
                ' when null.
                Dim val As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Professor)
                If (Not value) Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                ElseIf (value And (Not val.HasValue)) Then
                    SetColumnValue(Columns.Fk_Professor, 0)
                End If
            End Set
        End Property

#End Region

#Region "ForeignKey Properties"

        ''' <summary>
        ''' Each read calls FetchByID with the current key, and nothing is cached here. When
        ''' FK_LinhaMatricula is null, the key passed is 0, because that is what Fk_LinhaMatricula
        ''' returns.
        ''' </summary>
        Public Property LinhaMatricula() As LinhaMatricula
            Get
                Return LinhaMatricula.FetchByID(Me.Fk_LinhaMatricula)
            End Get
            Set(value As LinhaMatricula)
                ' Only the related record's Pk_LinhaMatricula is stored, under the database column
                ' name; value must not be Nothing, since its key is read directly.
                Me.SetColumnValue("FK_LinhaMatricula", value.Pk_LinhaMatricula)
            End Set
        End Property



#End Region


#Region "Shared Save Methods"

        ''' <summary>
        ''' Every argument is written to its column, so nullable columns cannot be left null through
        ''' this method. For example, varFk_Professor = 0 stores 0, not null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_LinhaMatricula As Integer, ByVal varDataAvaliacao As DateTime, ByVal varTipoAvaliacao As String, ByVal varNota As Double, ByVal varComentarios As String, ByVal varFk_Professor As Integer)
            Dim item As New LinhaMatriculaRegistoAvaliacao()

            item.Fk_LinhaMatricula = varFk_LinhaMatricula
            item.DataAvaliacao = varDataAvaliacao
            item.TipoAvaliacao = varTipoAvaliacao
            item.Nota = varNota
            item.Comentarios = varComentarios
            item.Fk_Professor = varFk_Professor


            ' Chooses the HTTP context user inside a web request and the thread principal
            ' otherwise, the same rule the controller classes use for their user name.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        Public Shared Sub Update(ByVal varPk_LinhaMatriculaRegistoAvaliacao As Integer, ByVal varFk_LinhaMatricula As Integer, ByVal varDataAvaliacao As DateTime, ByVal varTipoAvaliacao As String, ByVal varNota As Double, ByVal varComentarios As String, ByVal varFk_Professor As Integer)
            ' Overwrites all six data columns of the row with the given primary key, with no read
            ' of the stored row first. Columns the caller does not mean to change must still be
            ' passed with their current values.
            Dim item As New LinhaMatriculaRegistoAvaliacao()

            item.Pk_LinhaMatriculaRegistoAvaliacao = varPk_LinhaMatriculaRegistoAvaliacao
            item.Fk_LinhaMatricula = varFk_LinhaMatricula
            item.DataAvaliacao = varDataAvaliacao
            item.TipoAvaliacao = varTipoAvaliacao
            item.Nota = varNota
            item.Comentarios = varComentarios
            item.Fk_Professor = varFk_Professor

            ' Clearing IsNew makes Save issue an update keyed on the assigned primary key instead
            ' of an insert.
            item.IsNew = False

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Columns Struct"
        Public Shared ReadOnly Property Pk_LinhaMatriculaRegistoAvaliacaoColumn() As TableSchema.TableColumn
            Get
                ' Index 0 corresponds to the first column added in GetTableSchema; each accessor
                ' below depends on that declaration order.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DataAvaliacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAvaliacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property NotaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property ComentariosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the exact database column names that the typed properties pass to GetColumnValue
        ''' and SetColumnValue. These are Public Shared fields that are not ReadOnly, so reassigning
        ''' one changes which column every accessor reads and writes.
        ''' </summary>
        Public Structure Columns

            Public x As Integer
            ''' <summary>
            ''' The casing "PK_" and "FK_" follows the ColumnName values declared in GetTableSchema,
            ''' not the property names.
            ''' </summary>
            Public Shared Pk_LinhaMatriculaRegistoAvaliacao As String = "PK_LinhaMatriculaRegistoAvaliacao"
            Public Shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
            Public Shared DataAvaliacao As String = "DataAvaliacao"
            Public Shared TipoAvaliacao As String = "TipoAvaliacao"
            Public Shared Nota As String = "Nota"
            Public Shared Comentarios As String = "Comentarios"
            Public Shared Fk_Professor As String = "FK_Professor"

        End Structure

#End Region

    End Class

End Namespace
