' Maps the M_ContratoAlunoEmpresa table onto a SubSonic ActiveRecord. GetTableSchema builds the
' table schema once, stores it in BaseSchema and registers it with the "SubSonicProvider"
' provider, and every constructor, Schema and CreateQuery reuse it. The typed properties read and
' write column values by the names held in the nested Columns structure, turning database nulls
' into fixed defaults and exposing HasValue flags for nullable columns. The shared Insert and
' Update methods each build a fresh instance, fill every non-key column and save it under the
' current web user's or thread principal's name. The *Column properties index Schema.Columns by
' position, so they depend on the order in which GetTableSchema adds columns.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DAL

  ''' <summary>
  ''' This is an ActiveRecord class which wraps the M_ContratoAlunoEmpresa table.
  ''' </summary>
  <Serializable()> _
  Public Class ContratoAlunoEmpresa
    Inherits ActiveRecord(Of ContratoAlunoEmpresa)

#Region "Constructors"

    ''' <summary>
    ''' The schema must exist before SetDefaults runs. MarkNew makes a later Save issue an INSERT.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub


    ''' <summary>
    ''' When useDatabaseDefaults is True, ForceDefaults is called instead of going through
    ''' InitSetDefaults. When it is False, neither default step runs and the record starts with no
    ''' defaults applied.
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
    ''' Loads the row whose primary key equals keyID. SetSQLProps runs first so the schema is
    ''' available when LoadByKey builds its query.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any column. columnName is expected to be one of the Columns strings, such as
    ''' Columns.Clausula.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessors"

    ''' <summary>
    ''' Every constructor calls this first. GetTableSchema's own guard makes repeated calls cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
      GetTableSchema()
    End Sub

    ''' <summary>
    ''' Lazily builds the schema the first time it is read, so shared callers such as CreateQuery
    ''' and the *Column properties work before any instance exists.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
      Get
        If (BaseSchema Is Nothing) Then
          SetSQLProps()
        End If
        Return BaseSchema
      End Get
    End Property

    ''' <summary>
    ''' The IsSchemaInitialized guard means only the first call builds and registers the schema.
    ''' Later calls do nothing.
    ''' </summary>
    Private Shared Sub GetTableSchema()
      If (Not IsSchemaInitialized) Then
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("M_ContratoAlunoEmpresa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
        ' The provider name here must match the one passed to AddSchema at the end, so the table
        ' and the registered schema resolve to the same provider.
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns

        Dim colvarPkContratoAlunoEmpresa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        ' This is an auto-increment primary key, so the database assigns its value on insert.
        ' Insert never sets it; Update must supply it.
        colvarPkContratoAlunoEmpresa.ColumnName = "PK_ContratoAlunoEmpresa"
        colvarPkContratoAlunoEmpresa.DataType = DbType.Int32
        colvarPkContratoAlunoEmpresa.MaxLength = 0
        colvarPkContratoAlunoEmpresa.AutoIncrement = True
        colvarPkContratoAlunoEmpresa.IsNullable = False
        colvarPkContratoAlunoEmpresa.IsPrimaryKey = True
        colvarPkContratoAlunoEmpresa.IsForeignKey = False
        colvarPkContratoAlunoEmpresa.IsReadOnly = False
        schema.Columns.Add(colvarPkContratoAlunoEmpresa)

        Dim colvarFkMatriculaAlunoFCTUnused As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        ' A nullable Int32 with IsForeignKey False, so the schema metadata declares no relation
        ' for it.
        colvarFkMatriculaAlunoFCTUnused.ColumnName = "FK_MatriculaAlunoFCT_Unused"
        colvarFkMatriculaAlunoFCTUnused.DataType = DbType.Int32
        colvarFkMatriculaAlunoFCTUnused.MaxLength = 0
        colvarFkMatriculaAlunoFCTUnused.AutoIncrement = False
        colvarFkMatriculaAlunoFCTUnused.IsNullable = True
        colvarFkMatriculaAlunoFCTUnused.IsPrimaryKey = False
        colvarFkMatriculaAlunoFCTUnused.IsForeignKey = False
        colvarFkMatriculaAlunoFCTUnused.IsReadOnly = False
        schema.Columns.Add(colvarFkMatriculaAlunoFCTUnused)

        Dim colvarClausula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarClausula.ColumnName = "Clausula"
        colvarClausula.DataType = DbType.AnsiString
        colvarClausula.MaxLength = 255
        colvarClausula.AutoIncrement = False
        colvarClausula.IsNullable = True
        colvarClausula.IsPrimaryKey = False
        colvarClausula.IsForeignKey = False
        colvarClausula.IsReadOnly = False
        schema.Columns.Add(colvarClausula)

        Dim colvarTituloClausula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarTituloClausula.ColumnName = "TituloClausula"
        colvarTituloClausula.DataType = DbType.AnsiString
        colvarTituloClausula.MaxLength = 255
        colvarTituloClausula.AutoIncrement = False
        colvarTituloClausula.IsNullable = True
        colvarTituloClausula.IsPrimaryKey = False
        colvarTituloClausula.IsForeignKey = False
        colvarTituloClausula.IsReadOnly = False
        schema.Columns.Add(colvarTituloClausula)

        Dim colvarContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarContrato.ColumnName = "Contrato"
        colvarContrato.DataType = DbType.AnsiString
        ' Contrato has Integer.MaxValue as its length, making it effectively unbounded text.
        ' Clausula and TituloClausula are capped at 255 characters.
        colvarContrato.MaxLength = Integer.MaxValue
        colvarContrato.AutoIncrement = False
        colvarContrato.IsNullable = True
        colvarContrato.IsPrimaryKey = False
        colvarContrato.IsForeignKey = False
        colvarContrato.IsReadOnly = False
        schema.Columns.Add(colvarContrato)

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

        Dim colvarFkMatriculaAlunoFCTEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarFkMatriculaAlunoFCTEstagio.ColumnName = "FK_MatriculaAlunoFCTEstagio"
        colvarFkMatriculaAlunoFCTEstagio.DataType = DbType.Int32
        colvarFkMatriculaAlunoFCTEstagio.MaxLength = 0
        colvarFkMatriculaAlunoFCTEstagio.AutoIncrement = False
        colvarFkMatriculaAlunoFCTEstagio.IsNullable = True
        colvarFkMatriculaAlunoFCTEstagio.IsPrimaryKey = False
        colvarFkMatriculaAlunoFCTEstagio.IsForeignKey = False
        colvarFkMatriculaAlunoFCTEstagio.IsReadOnly = False
        schema.Columns.Add(colvarFkMatriculaAlunoFCTEstagio)

        ' BaseSchema is assigned before registration. Registering the schema with the provider
        ' lets queries that name M_ContratoAlunoEmpresa find this schema.
        BaseSchema = schema
        'add this schema to the provider
        'so we can query it later
        DataService.Providers("SubSonicProvider").AddSchema("M_ContratoAlunoEmpresa", schema)
      End If
    End Sub

    Public Shared Function CreateQuery() As Query
      ' Going through Schema rather than BaseSchema ensures the schema is built before the query
      ' is constructed.
      Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The XML attribute name uses "Pk_" while the database column is "PK_", so serialized names
    ''' and column names differ in casing.
    ''' </summary>
    <XmlAttribute("Pk_ContratoAlunoEmpresa")> _
    Public Property Pk_ContratoAlunoEmpresa() As Integer
      Get
        Return GetColumnValue(Of Integer)(Columns.Pk_ContratoAlunoEmpresa)
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Pk_ContratoAlunoEmpresa, value)
      End Set
    End Property

    <XmlAttribute("Fk_MatriculaAlunoFCT_Unused")> _
    Public Property Fk_MatriculaAlunoFCT_Unused() As Integer
      Get
        ' A database null comes back as 0 through CType(Nothing, Integer), so a stored 0 and a
        ' null look the same here. Use Fk_MatriculaAlunoFCT_UnusedHasValue to tell them apart.
        Dim temp = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT_Unused)
        If temp Is Nothing Then
          Return CType(Nothing, Integer)
        Else
          Return temp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MatriculaAlunoFCT_UnusedHasValue() As Boolean
      Get
        ' True exactly when the column holds a non-null value.
        If GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT_Unused) Is Nothing Then
          Return False
        Else
          Return True

        End If
      End Get

      Set(ByVal value As Boolean)
        Dim temp = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCT_Unused)
        ' Setting False writes a database null. Setting True writes 0 only when the column is
        ' currently null; an existing value is left untouched. For example, on a null column,
        ' setting True makes the getter return 0 and HasValue return True.
        If value = False Then
          SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, Nothing)
        ElseIf value = True And temp Is Nothing Then
          SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, 0)
        End If
      End Set
    End Property

    <XmlAttribute("Clausula")> _
    Public Property Clausula() As String
      Get
        Return GetColumnValue(Of String)(Columns.Clausula)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Clausula, value)
      End Set
    End Property

    <XmlAttribute("TituloClausula")> _
    Public Property TituloClausula() As String
      Get
        Return GetColumnValue(Of String)(Columns.TituloClausula)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.TituloClausula, value)
      End Set
    End Property

    <XmlAttribute("Contrato")> _
    Public Property Contrato() As String
      Get
        Return GetColumnValue(Of String)(Columns.Contrato)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.Contrato, value)
      End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
      Get
        ' Reading the nullable form first keeps a null from throwing. A null is reported as 1
        ' January 1900.
        Dim temp = GetColumnValue(Of Date?)(Columns.CreatedOn)
        If temp Is Nothing Then
          Return New DateTime(1900, 1, 1)
        Else
          Return temp.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.CreatedOn, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
      Get
        If GetColumnValue(Of Date?)(Columns.CreatedOn) Is Nothing Then
          Return False
        Else
          Return True
        End If
      End Get

      Set(ByVal value As Boolean)
        Dim temp = GetColumnValue(Of Date?)(Columns.CreatedOn)
        ' Setting True on a null column writes the same 1900-01-01 value the getter uses for null.
        ' After that the getter returns that date, but HasValue now reports True.
        If value = False Then
          SetColumnValue(Columns.CreatedOn, Nothing)
        ElseIf value = True And temp Is Nothing Then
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
        ' Same null handling as CreatedOn: a null reads back as 1 January 1900, and
        ' ModifiedOnHasValue distinguishes it from a stored date.
        Dim temp = GetColumnValue(Of Date?)(Columns.ModifiedOn)
        If temp Is Nothing Then
          Return New DateTime(1900, 1, 1)
        Else
          Return temp.Value
        End If
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.ModifiedOn, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
      Get
        If GetColumnValue(Of Date?)(Columns.ModifiedOn) Is Nothing Then
          Return False
        Else
          Return True
        End If
      End Get

      Set(ByVal value As Boolean)
        Dim temp = GetColumnValue(Of Date?)(Columns.ModifiedOn)
        ' Setting False stores null. Setting True on a null column stores 1900-01-01. Setting True
        ' on a column with a date keeps that date.
        If value = False Then
          SetColumnValue(Columns.ModifiedOn, Nothing)
        ElseIf value = True And temp Is Nothing Then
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

    <XmlAttribute("Fk_MatriculaAlunoFCTEstagio")> _
    Public Property Fk_MatriculaAlunoFCTEstagio() As Integer
      Get
        ' A null reads as 0. Fk_MatriculaAlunoFCTEstagioHasValue distinguishes a null from a
        ' stored 0.
        Dim temp = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCTEstagio)
        If temp Is Nothing Then
          Return CType(Nothing, Integer)
        Else
          Return temp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MatriculaAlunoFCTEstagioHasValue() As Boolean
      Get
        If GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCTEstagio) Is Nothing Then
          Return False
        Else
          Return True
        End If
      End Get

      Set(ByVal value As Boolean)
        Dim temp = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoFCTEstagio)
        ' Setting False stores null. Setting True stores 0 only when the column is null.
        If value = False Then
          SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, Nothing)
        ElseIf value = True And temp Is Nothing Then
          SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, 0)
        End If
      End Set
    End Property

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' The parameters are non-nullable Integer and DateTime, so this path writes a value into every
    ''' nullable Int32 and DateTime column and never leaves one null. The new instance is marked
    ''' new, so Save inserts and the database assigns the primary key.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_MatriculaAlunoFCT_Unused As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_MatriculaAlunoFCTEstagio As Integer)
      Dim item As New ContratoAlunoEmpresa()

      item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused

      item.Clausula = varClausula

      item.TituloClausula = varTituloClausula

      item.Contrato = varContrato

      item.CreatedOn = varCreatedOn

      item.CreatedBy = varCreatedBy

      item.ModifiedOn = varModifiedOn

      item.ModifiedBy = varModifiedBy

      item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio

      ' When an HTTP context exists, the web request's user name is passed to Save. Otherwise,
      ' such as in a batch job, the current thread principal's name is used.
      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

    ''' <summary>
    ''' The row is not loaded first. Every column of the row identified by
    ''' varPk_ContratoAlunoEmpresa is overwritten with the arguments, including CreatedOn and
    ''' CreatedBy.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ContratoAlunoEmpresa As Integer, ByVal varFk_MatriculaAlunoFCT_Unused As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_MatriculaAlunoFCTEstagio As Integer)
      Dim item As New ContratoAlunoEmpresa()

      item.Pk_ContratoAlunoEmpresa = varPk_ContratoAlunoEmpresa

      item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused

      item.Clausula = varClausula

      item.TituloClausula = varTituloClausula

      item.Contrato = varContrato

      item.CreatedOn = varCreatedOn

      item.CreatedBy = varCreatedBy

      item.ModifiedOn = varModifiedOn

      item.ModifiedBy = varModifiedBy

      item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio

      ' The constructor marks the instance new. Clearing IsNew makes Save issue an UPDATE keyed on
      ' the primary key instead of inserting a duplicate row.
      item.IsNew = False

      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

#End Region

#Region "Columns Struct"
    Public Shared ReadOnly Property Pk_ContratoAlunoEmpresaColumn() As TableSchema.TableColumn
      Get
        ' Indexes 0 to 9 follow the order of schema.Columns.Add in GetTableSchema. Reordering
        ' those calls changes which column each of these properties returns.
        Return Schema.Columns(0)
      End Get
    End Property

    Public Shared ReadOnly Property Fk_MatriculaAlunoFCT_UnusedColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(1)
      End Get
    End Property

    Public Shared ReadOnly Property ClausulaColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(2)
      End Get
    End Property

    Public Shared ReadOnly Property TituloClausulaColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(3)
      End Get
    End Property

    Public Shared ReadOnly Property ContratoColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property Fk_MatriculaAlunoFCTEstagioColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(9)
      End Get
    End Property

    ''' <summary>
    ''' Holds the database column names used by every property getter and setter and available to
    ''' callers for building queries. The strings must match the ColumnName values given in
    ''' GetTableSchema.
    ''' </summary>
    Public Structure Columns

      Public Shared Pk_ContratoAlunoEmpresa As String = "PK_ContratoAlunoEmpresa"
      Dim x As Integer
      Public Shared Fk_MatriculaAlunoFCT_Unused As String = "FK_MatriculaAlunoFCT_Unused"
      Public Shared Clausula As String = "Clausula"
      Public Shared TituloClausula As String = "TituloClausula"
      Public Shared Contrato As String = "Contrato"
      Public Shared CreatedOn As String = "CreatedOn"
      Public Shared CreatedBy As String = "CreatedBy"
      Public Shared ModifiedOn As String = "ModifiedOn"
      Public Shared ModifiedBy As String = "ModifiedBy"
      Public Shared Fk_MatriculaAlunoFCTEstagio As String = "FK_MatriculaAlunoFCTEstagio"

    End Structure

#End Region
  End Class
End Namespace
