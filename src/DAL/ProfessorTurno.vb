' Maps rows of the M_ProfessorTurno table to objects through SubSonic's ActiveRecord base class.
' GetTableSchema describes the 17 columns once, stores them in BaseSchema and registers them with
' the "SubSonicProvider" data service. Every constructor calls SetSQLProps first, so the schema
' exists before defaults are applied or a row is loaded. The typed properties read and write
' values by column name through the strings in the Columns structure. Each nullable non-string
' column has a companion HasValue property, and its getter turns a database null into a fallback
' value. The shared Insert and Update methods fill a fresh instance from a full set of values and
' save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization
Imports System.Web

Namespace DAL
' <summary>
' ActiveRecord class which wraps the M_ProfessorTurno table.
' </summary>
<Serializable()> _
Public Class ProfessorTurno
    Inherits ActiveRecord(Of ProfessorTurno)
#Region " .ctors and Default Settings "

    ''' <summary>
    ''' Builds the schema if needed, then applies SetDefaults through InitSetDefaults, then marks
    ''' the object as new so that saving it is treated as an insert. The schema must come first
    ''' because the defaults are applied per column of that schema.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. When
    ''' useDatabaseDefaults is True it calls ForceDefaults instead. When it is False, neither
    ''' defaults routine runs and the columns start unset. Either way the object is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' This wrapper is shared by the parameterless, key and column/value constructors, so all three
    ''' apply defaults in the same way before any value is set or loaded.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Applies defaults and then loads the row whose primary key equals keyID, so the loaded values
    ''' replace the defaults. MarkNew is not called here, which leaves the object in its loaded
    ''' rather than new state.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column. columnName should be one of the strings in the Columns
    ''' structure, such as Columns.Fk_Professor, because those strings must match the database
    ''' column names exactly.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called at the start of every constructor and by Schema. GetTableSchema checks
    ''' IsSchemaInitialized, so repeated calls cost only that check once the schema has been built.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region " Schema and Query Accessor  "

    ''' <summary>
    ''' Lazy accessor used by CreateQuery and by every Column property. If BaseSchema has not been
    ''' set yet, it builds the schema first, so callers never receive Nothing from the shown path.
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
    ''' Builds the table description column by column. The order of the Columns.Add calls fixes each
    ''' column's index, and the Column properties further down depend on that order.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        ' The guard makes the build happen once. Later calls leave BaseSchema and the provider
        ' registration as they are.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("M_ProfessorTurno", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' A fresh, empty collection is attached before any column is added. Each TableColumn
            ' below is also created with this schema as its owner.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' Sets the database schema name that the table's name is qualified with.
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkProfessorTurno As New TableSchema.TableColumn(schema)
            colvarPkProfessorTurno.ColumnName = "PK_ProfessorTurno"
            colvarPkProfessorTurno.DataType = DbType.Int32
            colvarPkProfessorTurno.MaxLength = 0
            ' The key is auto-increment and not nullable. Because the database assigns it, Insert
            ' takes no key parameter and never sets Pk_ProfessorTurno.
            colvarPkProfessorTurno.AutoIncrement = True
            colvarPkProfessorTurno.IsNullable = False
            colvarPkProfessorTurno.IsPrimaryKey = True
            colvarPkProfessorTurno.IsForeignKey = False
            colvarPkProfessorTurno.IsReadOnly = False

            schema.Columns.Add(colvarPkProfessorTurno)

            ' Index 1. Like every other column in this table, it is declared with IsForeignKey =
            ' False, so the schema carries no relationship metadata. Only the integer value is
            ' stored and read.
            Dim colvarFkOfertaTurno As New TableSchema.TableColumn(schema)
            colvarFkOfertaTurno.ColumnName = "FK_OfertaTurno"
            colvarFkOfertaTurno.DataType = DbType.Int32
            colvarFkOfertaTurno.MaxLength = 0
            colvarFkOfertaTurno.AutoIncrement = False
            colvarFkOfertaTurno.IsNullable = True
            colvarFkOfertaTurno.IsPrimaryKey = False
            colvarFkOfertaTurno.IsForeignKey = False
            colvarFkOfertaTurno.IsReadOnly = False

            schema.Columns.Add(colvarFkOfertaTurno)

            ' Index 2. This is a nullable Int32 column. Its property getter returns 0 when the
            ' stored value is null.
            Dim colvarFkProfessor As New TableSchema.TableColumn(schema)
            colvarFkProfessor.ColumnName = "FK_Professor"
            colvarFkProfessor.DataType = DbType.Int32
            colvarFkProfessor.MaxLength = 0
            colvarFkProfessor.AutoIncrement = False
            colvarFkProfessor.IsNullable = True
            colvarFkProfessor.IsPrimaryKey = False
            colvarFkProfessor.IsForeignKey = False
            colvarFkProfessor.IsReadOnly = False

            schema.Columns.Add(colvarFkProfessor)

            ' Index 3. This is a nullable DateTime column. Its property getter substitutes
            ' 1900-01-01 when the stored value is null.
            Dim colvarInicio As New TableSchema.TableColumn(schema)
            colvarInicio.ColumnName = "Inicio"
            colvarInicio.DataType = DbType.DateTime
            colvarInicio.MaxLength = 0
            colvarInicio.AutoIncrement = False
            colvarInicio.IsNullable = True
            colvarInicio.IsPrimaryKey = False
            colvarInicio.IsForeignKey = False
            colvarInicio.IsReadOnly = False

            schema.Columns.Add(colvarInicio)

            ' Index 4. This is nullable like Inicio and uses the same 1900-01-01 fallback in its
            ' getter.
            Dim colvarFim As New TableSchema.TableColumn(schema)
            colvarFim.ColumnName = "Fim"
            colvarFim.DataType = DbType.DateTime
            colvarFim.MaxLength = 0
            colvarFim.AutoIncrement = False
            colvarFim.IsNullable = True
            colvarFim.IsPrimaryKey = False
            colvarFim.IsForeignKey = False
            colvarFim.IsReadOnly = False

            schema.Columns.Add(colvarFim)

            ' Index 5. This is a nullable Boolean column, so a row can hold True, False or null.
            ' The Activo getter cannot tell False from null; ActivoHasValue can.
            Dim colvarActivo As New TableSchema.TableColumn(schema)
            colvarActivo.ColumnName = "Activo"
            colvarActivo.DataType = DbType.Boolean
            colvarActivo.MaxLength = 0
            colvarActivo.AutoIncrement = False
            colvarActivo.IsNullable = True
            colvarActivo.IsPrimaryKey = False
            colvarActivo.IsForeignKey = False
            colvarActivo.IsReadOnly = False

            schema.Columns.Add(colvarActivo)

            ' Index 6. This is a nullable Int32 column with the same 0-for-null getter as the
            ' other integer columns.
            Dim colvarFkProfessorSubstitui As New TableSchema.TableColumn(schema)
            colvarFkProfessorSubstitui.ColumnName = "FK_ProfessorSubstitui"
            colvarFkProfessorSubstitui.DataType = DbType.Int32
            colvarFkProfessorSubstitui.MaxLength = 0
            colvarFkProfessorSubstitui.AutoIncrement = False
            colvarFkProfessorSubstitui.IsNullable = True
            colvarFkProfessorSubstitui.IsPrimaryKey = False
            colvarFkProfessorSubstitui.IsForeignKey = False
            colvarFkProfessorSubstitui.IsReadOnly = False

            schema.Columns.Add(colvarFkProfessorSubstitui)

            ' Index 7. This is one of only two columns declared not nullable, the key being the
            ' other. Its getter reads a plain DateTime with no null fallback.
            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = False
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            ' The default setting is the SQL Server expression getdate(), the server's current
            ' date and time. It is recorded in the schema for the defaults logic.
            colvarCreatedOn.DefaultSetting = "(getdate())"

            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            ' Indexes 8 and 10 are AnsiString columns limited to 50 characters. Their string
            ' properties return whatever GetColumnValue yields, with no fallback.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False

            schema.Columns.Add(colvarCreatedBy)

            ' Index 9. This is nullable, unlike CreatedOn, so its property has a HasValue
            ' companion and falls back to 1900-01-01.
            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            ' ModifiedOn carries the same getdate() default setting as CreatedOn.
            colvarModifiedOn.DefaultSetting = "(getdate())"

            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            schema.Columns.Add(colvarModifiedBy)

            ' Indexes 11 and 12 are nullable Int32 columns whose getters return 0 for null. They
            ' are paired with HasValue properties.
            Dim colvarFkProfessorDeleted As New TableSchema.TableColumn(schema)
            colvarFkProfessorDeleted.ColumnName = "FK_Professor_Deleted"
            colvarFkProfessorDeleted.DataType = DbType.Int32
            colvarFkProfessorDeleted.MaxLength = 0
            colvarFkProfessorDeleted.AutoIncrement = False
            colvarFkProfessorDeleted.IsNullable = True
            colvarFkProfessorDeleted.IsPrimaryKey = False
            colvarFkProfessorDeleted.IsForeignKey = False
            colvarFkProfessorDeleted.IsReadOnly = False

            schema.Columns.Add(colvarFkProfessorDeleted)

            Dim colvarFkProfessorSubstituiDeleted As New TableSchema.TableColumn(schema)
            colvarFkProfessorSubstituiDeleted.ColumnName = "FK_ProfessorSubstitui_Deleted"
            colvarFkProfessorSubstituiDeleted.DataType = DbType.Int32
            colvarFkProfessorSubstituiDeleted.MaxLength = 0
            colvarFkProfessorSubstituiDeleted.AutoIncrement = False
            colvarFkProfessorSubstituiDeleted.IsNullable = True
            colvarFkProfessorSubstituiDeleted.IsPrimaryKey = False
            colvarFkProfessorSubstituiDeleted.IsForeignKey = False
            colvarFkProfessorSubstituiDeleted.IsReadOnly = False

            schema.Columns.Add(colvarFkProfessorSubstituiDeleted)

            Dim colvarModulosNaoLecionados As New TableSchema.TableColumn(schema)
            colvarModulosNaoLecionados.ColumnName = "ModulosNaoLecionados"
            colvarModulosNaoLecionados.DataType = DbType.AnsiString
            ' The length is the largest Int32 value, so no practical limit is declared for this
            ' text column.
            colvarModulosNaoLecionados.MaxLength = 2147483647
            colvarModulosNaoLecionados.AutoIncrement = False
            colvarModulosNaoLecionados.IsNullable = True
            colvarModulosNaoLecionados.IsPrimaryKey = False
            colvarModulosNaoLecionados.IsForeignKey = False
            colvarModulosNaoLecionados.IsReadOnly = False

            schema.Columns.Add(colvarModulosNaoLecionados)

            Dim colvarFkOfertaProfessorSubstituido As New TableSchema.TableColumn(schema)
            ' The database column name starts with "Fk_", not "FK_". The matching string in
            ' Columns keeps that exact spelling, and lookups by name depend on it.
            colvarFkOfertaProfessorSubstituido.ColumnName = "Fk_OfertaProfessorSubstituido"
            colvarFkOfertaProfessorSubstituido.DataType = DbType.Int32
            colvarFkOfertaProfessorSubstituido.MaxLength = 0
            colvarFkOfertaProfessorSubstituido.AutoIncrement = False
            colvarFkOfertaProfessorSubstituido.IsNullable = True
            colvarFkOfertaProfessorSubstituido.IsPrimaryKey = False
            colvarFkOfertaProfessorSubstituido.IsForeignKey = False
            colvarFkOfertaProfessorSubstituido.IsReadOnly = False

            schema.Columns.Add(colvarFkOfertaProfessorSubstituido)

            ' Index 15. This is a nullable DateTime column that uses the 1900-01-01 fallback like
            ' the other nullable dates.
            Dim colvarDataAtribuicao As New TableSchema.TableColumn(schema)
            colvarDataAtribuicao.ColumnName = "DataAtribuicao"
            colvarDataAtribuicao.DataType = DbType.DateTime
            colvarDataAtribuicao.MaxLength = 0
            colvarDataAtribuicao.AutoIncrement = False
            colvarDataAtribuicao.IsNullable = True
            colvarDataAtribuicao.IsPrimaryKey = False
            colvarDataAtribuicao.IsForeignKey = False
            colvarDataAtribuicao.IsReadOnly = False

            schema.Columns.Add(colvarDataAtribuicao)

            ' Index 16 and the last column added. Fk_MotivoSubstituicaoColumn relies on it staying
            ' in this position.
            Dim colvarFkMotivoSubstituicao As New TableSchema.TableColumn(schema)
            colvarFkMotivoSubstituicao.ColumnName = "Fk_MotivoSubstituicao"
            colvarFkMotivoSubstituicao.DataType = DbType.Int32
            colvarFkMotivoSubstituicao.MaxLength = 0
            colvarFkMotivoSubstituicao.AutoIncrement = False
            colvarFkMotivoSubstituicao.IsNullable = True
            colvarFkMotivoSubstituicao.IsPrimaryKey = False
            colvarFkMotivoSubstituicao.IsForeignKey = False
            colvarFkMotivoSubstituicao.IsReadOnly = False

            schema.Columns.Add(colvarFkMotivoSubstituicao)

            ' BaseSchema is assigned before the provider registration, so Schema sees a
            ' non-Nothing value from here on.
            BaseSchema = schema
            'add this schema to the provider
            DataService.Providers("SubSonicProvider").AddSchema("M_ProfessorTurno", schema)
        End If
    End Sub

    ''' <summary>
    ''' Going through Schema rather than BaseSchema ensures the table description exists before the
    ''' query is created.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region " Props "

    ''' <summary>
    ''' The primary key is read as a plain Integer with no null handling, since the column is not
    ''' nullable.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorTurno")> _
    Public Property Pk_ProfessorTurno() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorTurno)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfessorTurno, value)
        End Set
    End Property

    <XmlAttribute("Fk_OfertaTurno")> _
    Public Property Fk_OfertaTurno() As Integer
        Get
            ' GetColumnValue is read as a Nullable so that a database null can be detected before
            ' it is converted.
            Dim varFk_OfertaTurno As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaTurno)
            ' A null becomes CType(Nothing, Integer), which is 0. For example, a row with
            ' FK_OfertaTurno null and a row storing 0 both read as 0 here. Use
            ' Fk_OfertaTurnoHasValue to tell them apart.
            Return If(varFk_OfertaTurno.HasValue, varFk_OfertaTurno.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OfertaTurno, value)
        End Set
    End Property
    ''' <summary>
    ''' The getter reports whether the column holds a non-null value. The If yields 1 or 0, and
    ''' CBool turns that into True or False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_OfertaTurnoHasValue]() As Boolean
        Get
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaTurno).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first so that setting True does not overwrite a value that
            ' already exists.
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaTurno)
            If Not value Then
                ' Setting HasValue to False writes Nothing, which clears the column to null.
                SetColumnValue(Columns.Fk_OfertaTurno, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_OfertaTurno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As Integer
        Get
            Dim varFk_Professor As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
            ' A null FK_Professor reads as 0, the same rule as the other nullable integer getters.
            Return If(varFk_Professor.HasValue, varFk_Professor.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property
    ''' <summary>
    ''' This follows the same pattern as Fk_OfertaTurnoHasValue. False clears the column to null,
    ''' and True fills a null column with 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property [Fk_ProfessorHasValue]() As Boolean
        Get
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor)
            If Not value Then
                SetColumnValue(Columns.Fk_Professor, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_Professor, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Inicio")> _
    Public Property Inicio() As DateTime
        Get
            Dim varInicio As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio)
            ' A null Inicio is reported as 1900-01-01, not as DateTime.MinValue. Callers comparing
            ' dates see that value unless they check InicioHasValue first.
            Return If(varInicio.HasValue, varInicio.Value, CType(New DateTime(1900, 1, 1), DateTime))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Inicio, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [InicioHasValue]() As Boolean
        Get
            Return CBool(If(GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio)
            If Not value Then
                SetColumnValue(Columns.Inicio, Nothing)
            ElseIf value And Not current.HasValue Then
                ' Setting InicioHasValue to True on a null column stores 1900-01-01, the same
                ' value the getter uses as its fallback.
                SetColumnValue(Columns.Inicio, CType(New DateTime(1900, 1, 1), DateTime))
            End If
        End Set
    End Property

    <XmlAttribute("Fim")> _
    Public Property Fim() As DateTime
        Get
            Dim varFim As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Fim)
            ' A null Fim reads as 1900-01-01. A period whose Fim is null therefore appears to end
            ' before any real Inicio unless FimHasValue is checked.
            Return If(varFim.HasValue, varFim.Value, CType(New DateTime(1900, 1, 1), DateTime))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Fim, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [FimHasValue]() As Boolean
        Get
            ' Reports whether Fim is non-null. False clears it, and True fills a null Fim with
            ' 1900-01-01.
            Return CBool(If(GetColumnValue(Of Nullable(Of DateTime))(Columns.Fim).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Fim)
            If Not value Then
                SetColumnValue(Columns.Fim, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fim, CType(New DateTime(1900, 1, 1), DateTime))
            End If
        End Set
    End Property

    <XmlAttribute("Activo")> _
    Public Property Activo() As Boolean
        Get
            Dim varActivo As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            ' A null Activo reads as False, because CType(Nothing, Boolean) is False.
            Return If(varActivo.HasValue, varActivo.Value, CType(Nothing, Boolean))
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Activo, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [ActivoHasValue]() As Boolean
        Get
            Return CBool(If(GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            If Not value Then
                SetColumnValue(Columns.Activo, Nothing)
            ElseIf value And Not current.HasValue Then
                ' Setting ActivoHasValue to True on a null column stores False, so a row made
                ' non-null this way is inactive until Activo is set.
                SetColumnValue(Columns.Activo, CType(Nothing, Boolean))
            End If
        End Set
    End Property

    <XmlAttribute("Fk_ProfessorSubstitui")> _
    Public Property Fk_ProfessorSubstitui() As Integer
        Get
            Dim varFk_ProfessorSubstitui As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui)
            ' A null FK_ProfessorSubstitui reads as 0.
            Return If(varFk_ProfessorSubstitui.HasValue, varFk_ProfessorSubstitui.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorSubstitui, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [Fk_ProfessorSubstituiHasValue]() As Boolean
        Get
            ' This follows the integer HasValue pattern. False writes null, and True on a null
            ' column writes 0.
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorSubstitui, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorSubstitui, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' Read as a plain DateTime because the column is declared not nullable. There is no
            ' 1900-01-01 substitution here.
            Return GetColumnValue(Of DateTime)(Columns.CreatedOn)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Both audit string properties pass strings through unchanged. A null column value is
            ' returned as whatever GetColumnValue yields for a string.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' Unlike CreatedOn, ModifiedOn may be null and then reads as 1900-01-01.
            Return If(varModifiedOn.HasValue, varModifiedOn.Value, CType(New DateTime(1900, 1, 1), DateTime))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [ModifiedOnHasValue]() As Boolean
        Get
            ' Reports whether ModifiedOn is non-null. True on a null column stores 1900-01-01.
            Return CBool(If(GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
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

    <XmlAttribute("Fk_Professor_Deleted")> _
    Public Property Fk_Professor_Deleted() As Integer
        Get
            Dim varFk_Professor_Deleted As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted)
            ' Same 0-for-null rule as the other integer columns.
            Return If(varFk_Professor_Deleted.HasValue, varFk_Professor_Deleted.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor_Deleted, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [Fk_Professor_DeletedHasValue]() As Boolean
        Get
            ' False clears FK_Professor_Deleted to null, and True on a null column stores 0.
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Professor_Deleted)
            If Not value Then
                SetColumnValue(Columns.Fk_Professor_Deleted, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_Professor_Deleted, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_ProfessorSubstitui_Deleted")> _
    Public Property Fk_ProfessorSubstitui_Deleted() As Integer
        Get
            Dim varFk_ProfessorSubstitui_Deleted As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui_Deleted)
            ' Same 0-for-null rule as the other integer columns.
            Return If(varFk_ProfessorSubstitui_Deleted.HasValue, varFk_ProfessorSubstitui_Deleted.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorSubstitui_Deleted, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [Fk_ProfessorSubstitui_DeletedHasValue]() As Boolean
        Get
            ' This follows the integer HasValue pattern, writing null for False and 0 for True
            ' when the column is empty.
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui_Deleted).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorSubstitui_Deleted)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorSubstitui_Deleted, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorSubstitui_Deleted, 0)
            End If
        End Set
    End Property

    <XmlAttribute("ModulosNaoLecionados")> _
    Public Property ModulosNaoLecionados() As String
        Get
            ' This is free text with no declared length limit and no null fallback in the getter.
            Return GetColumnValue(Of String)(Columns.ModulosNaoLecionados)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModulosNaoLecionados, value)
        End Set
    End Property

    <XmlAttribute("Fk_OfertaProfessorSubstituido")> _
    Public Property Fk_OfertaProfessorSubstituido() As Integer
        Get
            Dim varFk_OfertaProfessorSubstituido As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaProfessorSubstituido)
            ' A null Fk_OfertaProfessorSubstituido reads as 0.
            Return If(varFk_OfertaProfessorSubstituido.HasValue, varFk_OfertaProfessorSubstituido.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_OfertaProfessorSubstituido, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [Fk_OfertaProfessorSubstituidoHasValue]() As Boolean
        Get
            ' This follows the integer HasValue pattern for Fk_OfertaProfessorSubstituido.
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaProfessorSubstituido).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaProfessorSubstituido)
            If Not value Then
                SetColumnValue(Columns.Fk_OfertaProfessorSubstituido, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_OfertaProfessorSubstituido, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DataAtribuicao")> _
    Public Property DataAtribuicao() As DateTime
        Get
            Dim varDataAtribuicao As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataAtribuicao)
            ' A null DataAtribuicao reads as 1900-01-01.
            Return If(varDataAtribuicao.HasValue, varDataAtribuicao.Value, CType(New DateTime(1900, 1, 1), DateTime))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataAtribuicao, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [DataAtribuicaoHasValue]() As Boolean
        Get
            ' False clears DataAtribuicao, and True on a null column stores 1900-01-01.
            Return CBool(If(GetColumnValue(Of Nullable(Of DateTime))(Columns.DataAtribuicao).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataAtribuicao)
            If Not value Then
                SetColumnValue(Columns.DataAtribuicao, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.DataAtribuicao, CType(New DateTime(1900, 1, 1), DateTime))
            End If
        End Set
    End Property

    <XmlAttribute("Fk_MotivoSubstituicao")> _
    Public Property Fk_MotivoSubstituicao() As Integer
        Get
            Dim varFk_MotivoSubstituicao As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoSubstituicao)
            ' A null Fk_MotivoSubstituicao reads as 0.
            Return If(varFk_MotivoSubstituicao.HasValue, varFk_MotivoSubstituicao.Value, CType(Nothing, Integer))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MotivoSubstituicao, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property [Fk_MotivoSubstituicaoHasValue]() As Boolean
        Get
            ' This follows the integer HasValue pattern for the last column.
            Return CBool(If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoSubstituicao).HasValue, 1, 0))
        End Get
        Set(ByVal value As Boolean)
            Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoSubstituicao)
            If Not value Then
                SetColumnValue(Columns.Fk_MotivoSubstituicao, Nothing)
            ElseIf value And Not current.HasValue Then
                SetColumnValue(Columns.Fk_MotivoSubstituicao, 0)
            End If
        End Set
    End Property

#End Region


#Region " Shared Methods "


    ''' <summary>
    ''' Creates and saves a new row in one call. All parameters are non-nullable value types except
    ''' the strings, so this method cannot store null in the nullable integer, date or Boolean
    ''' columns. For example, passing 0 for varFk_ProfessorSubstitui stores 0, not null. No key is
    ''' passed because the database generates it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_OfertaTurno As Integer,
                         ByVal varFk_Professor As Integer,
                         ByVal varInicio As DateTime,
                         ByVal varFim As DateTime,
                         ByVal varActivo As Boolean,
                         ByVal varFk_ProfessorSubstitui As Integer,
                         ByVal varCreatedOn As DateTime,
                         ByVal varCreatedBy As String,
                         ByVal varModifiedOn As DateTime,
                         ByVal varModifiedBy As String,
                         ByVal varFk_Professor_Deleted As Integer,
                         ByVal varFk_ProfessorSubstitui_Deleted As Integer,
                         ByVal varModulosNaoLecionados As String,
                         ByVal varFk_OfertaProfessorSubstituido As Integer,
                         ByVal varDataAtribuicao As DateTime,
                         ByVal varFk_MotivoSubstituicao As Integer)
        ' The parameterless constructor applies defaults and marks the item new, so the Save below
        ' inserts a row.
        Dim item As New ProfessorTurno()

        item.Fk_OfertaTurno = varFk_OfertaTurno
        item.Fk_Professor = varFk_Professor
        item.Inicio = varInicio
        item.Fim = varFim
        item.Activo = varActivo
        item.Fk_ProfessorSubstitui = varFk_ProfessorSubstitui
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        item.Fk_ProfessorSubstitui_Deleted = varFk_ProfessorSubstitui_Deleted
        item.ModulosNaoLecionados = varModulosNaoLecionados
        item.Fk_OfertaProfessorSubstituido = varFk_OfertaProfessorSubstituido
        item.DataAtribuicao = varDataAtribuicao
        item.Fk_MotivoSubstituicao = varFk_MotivoSubstituicao
        ' HttpContext.Current is Nothing outside an ASP.NET request, such as in a background
        ' thread or a test. In that case the thread's principal supplies the user name passed to
        ' Save.
        If (HttpContext.Current IsNot Nothing) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row with the given key from the arguments alone, without
    ''' reading the row first. Callers must pass the existing CreatedOn, CreatedBy and any values
    ''' they want kept, or those columns are replaced.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfessorTurno As Integer,
                         ByVal varFk_OfertaTurno As Integer,
                         ByVal varFk_Professor As Integer,
                         ByVal varInicio As DateTime,
                         ByVal varFim As DateTime,
                         ByVal varActivo As Boolean,
                         ByVal varFk_ProfessorSubstitui As Integer,
                         ByVal varCreatedOn As DateTime,
                         ByVal varCreatedBy As String,
                         ByVal varModifiedOn As DateTime,
                         ByVal varModifiedBy As String,
                         ByVal varFk_Professor_Deleted As Integer,
                         ByVal varFk_ProfessorSubstitui_Deleted As Integer,
                         ByVal varModulosNaoLecionados As String,
                         ByVal varFk_OfertaProfessorSubstituido As Integer,
                         ByVal varDataAtribuicao As DateTime,
                         ByVal varFk_MotivoSubstituicao As Integer)
        ' The item is built new rather than loaded, so only the values assigned below reach the
        ' row.
        Dim item As New ProfessorTurno()

        ' The key is set so that the save targets the row with this Pk_ProfessorTurno.
        item.Pk_ProfessorTurno = varPk_ProfessorTurno
        item.Fk_OfertaTurno = varFk_OfertaTurno
        item.Fk_Professor = varFk_Professor
        item.Inicio = varInicio
        item.Fim = varFim
        item.Activo = varActivo
        item.Fk_ProfessorSubstitui = varFk_ProfessorSubstitui
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.Fk_Professor_Deleted = varFk_Professor_Deleted
        item.Fk_ProfessorSubstitui_Deleted = varFk_ProfessorSubstitui_Deleted
        item.ModulosNaoLecionados = varModulosNaoLecionados
        item.Fk_OfertaProfessorSubstituido = varFk_OfertaProfessorSubstituido
        item.DataAtribuicao = varDataAtribuicao
        item.Fk_MotivoSubstituicao = varFk_MotivoSubstituicao
        ' The parameterless constructor marked the item new. Clearing IsNew here makes Save update
        ' the existing row instead of inserting a new one. Without this line, the call would try
        ' to insert a row with the given key.
        item.IsNew = False
        ' The user name is chosen in the same way as in Insert: the web request user when a
        ' context exists, otherwise the thread principal.
        If (HttpContext.Current IsNot Nothing) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region " Columns Struct "

    ''' <summary>
    ''' Each Column property returns a schema column by position, not by name. The index must match
    ''' the order of Columns.Add in GetTableSchema. For example, Activo is the sixth column added,
    ''' so ActivoColumn reads index 5.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorTurnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaTurnoColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is FK_OfertaTurno, the second column added.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property InicioColumn() As TableSchema.TableColumn
        Get
            ' Index 3 is Inicio, added after the key and the two FK_ columns.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property FimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ActivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorSubstituiColumn() As TableSchema.TableColumn
        Get
            ' Index 6 is FK_ProfessorSubstitui, added right after Activo.
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 7 is CreatedOn, the first of the four audit columns, which occupy indexes 7 to
            ' 10.
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_Professor_DeletedColumn() As TableSchema.TableColumn
        Get
            ' Index 11 is FK_Professor_Deleted, added after ModifiedBy.
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorSubstitui_DeletedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property ModulosNaoLecionadosColumn() As TableSchema.TableColumn
        Get
            ' Index 13 is ModulosNaoLecionados, the unlimited-length text column.
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaProfessorSubstituidoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property

    Public Shared ReadOnly Property DataAtribuicaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MotivoSubstituicaoColumn() As TableSchema.TableColumn
        Get
            ' Index 16 is the last of the 17 columns.
            Return Schema.Columns(16)
        End Get
    End Property

    ''' <summary>
    ''' The column names are kept as shared strings so that properties, LoadByParam callers and
    ''' queries use one spelling for each. Each string must match the ColumnName given in
    ''' GetTableSchema, including its exact casing such as "PK_" or "Fk_".
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field
        ''' satisfies that rule. The column names themselves are all shared.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' The string is "PK_ProfessorTurno", the database spelling, while the property that reads
        ''' it is named Pk_ProfessorTurno.
        ''' </summary>
        Public Shared Pk_ProfessorTurno As String = "PK_ProfessorTurno"
        Public Shared Fk_OfertaTurno As String = "FK_OfertaTurno"
        Public Shared Fk_Professor As String = "FK_Professor"
        Public Shared Inicio As String = "Inicio"
        Public Shared Fim As String = "Fim"
        Public Shared Activo As String = "Activo"
        Public Shared Fk_ProfessorSubstitui As String = "FK_ProfessorSubstitui"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Fk_Professor_Deleted As String = "FK_Professor_Deleted"
        Public Shared Fk_ProfessorSubstitui_Deleted As String = "FK_ProfessorSubstitui_Deleted"
        Public Shared ModulosNaoLecionados As String = "ModulosNaoLecionados"
        Public Shared Fk_OfertaProfessorSubstituido As String = "Fk_OfertaProfessorSubstituido"
        Public Shared DataAtribuicao As String = "DataAtribuicao"
        Public Shared Fk_MotivoSubstituicao As String = "Fk_MotivoSubstituicao"
    End Structure

#End Region

End Class
End Namespace
