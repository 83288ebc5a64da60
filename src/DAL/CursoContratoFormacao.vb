' Maps the dbo.C_CursoContratoFormacao table for SubSonic. The record class describes its twelve
' columns once in a shared schema and registers that schema with the "SubSonicProvider" data
' provider. Each column is exposed as a typed property that reads and writes through
' GetColumnValue and SetColumnValue, keyed by the names in the Columns structure. Nullable integer
' and date columns pair a value property, which substitutes 0 or 1 January 1900 for null, with a
' HasValue flag that reports or sets the null. Shared Insert and Update build a record from plain
' arguments and save it under the current user name, while the collection can prune loaded records
' in memory.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Controller class for C_CursoContratoFormacao
''' </summary>
<Serializable()> _
Public Class CursoContratoFormacaoCollection
    Inherits ActiveList(Of CursoContratoFormacao, CursoContratoFormacaoCollection)

    ''' <summary>
    ''' The collection adds only Filter to its ActiveList base. The wheres criteria that Filter
    ''' reads are inherited, not declared here.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria.  This is an in-memory filter
    ''' </summary>
    ''' <returns>CursoContratoFormacaoCollection</returns>
    Public Function Filter() As CursoContratoFormacaoCollection
        ' Walks from the last index down to 0, so removing the current entry only shifts items
        ' already visited; a forward loop would skip the item after each removal. Example: with
        ' Fk_Curso values 5, 7, 5 at indexes 0 to 2 and one criterion Fk_Curso Equals 5, index 2
        ' stays, index 1 is removed and index 0 stays, leaving two records. With no criteria
        ' nothing is removed.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim entry As CursoContratoFormacao = Me(i)
            ' Every criterion must hold for an entry to stay, and the first one that fails removes
            ' it.
            For Each wh As Where In wheres
                Dim removeEntry As Boolean = False
                ' The lookup ignores case and matches property names, so filtering on "FK_Curso"
                ' finds the Fk_Curso property.
                Dim pi As Reflection.PropertyInfo = entry.GetType().GetProperty(wh.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' The criterion's name must match a public property of the record, because the
                ' result of GetProperty is used directly here.
                If pi.CanRead Then
                    Dim colvalue As Object = pi.GetValue(entry, Nothing)
                    ' Only Equals comparisons are evaluated. A criterion with any other comparison
                    ' never removes an entry.
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            ' Object.Equals on boxed values also compares types, so the parameter
                            ' must be boxed as the property's own type. An Integer property
                            ' holding 5 does not equal a Long 5, and that entry would be removed.
                            If Not colvalue.Equals(wh.ParameterValue) Then
                                removeEntry = True
                            End If
                    End Select
                End If
                If removeEntry Then
                    ' Remove drops the record from the list. Exit For then stops testing further
                    ' criteria against a record that is already gone.
                    Me.Remove(entry)
                    Exit For
                End If
            Next
        Next
        ' Returns the list itself, changed in place rather than copied, so every holder of this
        ' instance sees the pruned contents.
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_CursoContratoFormacao table.
''' </summary>
<Serializable()> _
Partial Public Class CursoContratoFormacao
    Inherits ActiveRecord(Of CursoContratoFormacao)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates a new row. The schema is built first so column lookups work, then SetDefaults fills
    ''' initial values and MarkNew flags the record as new.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Like the default constructor but skips SetDefaults. With True, ForceDefaults applies the
    ''' database defaults instead; with False, neither defaulting step runs.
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
    ''' Builds the schema and defaults, then LoadByKey fills the record from the row with that
    ''' primary key. MarkNew is not called here, unlike in the creating constructors.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Same as the key constructor, but loads by matching columnName to columnValue. The name is a
    ''' database column name, such as the strings in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first. It only triggers the one-time schema build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the shared schema on first access. This lets static callers such as CreateQuery and
    ''' the column accessors work before any instance exists.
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
        ' Guarded by IsSchemaInitialized, so the column list is built and registered once per type
        ' rather than on each construction.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As New TableSchema.Table("C_CursoContratoFormacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            '
            Dim colvarPk_CursoContratoFormacao As New TableSchema.TableColumn(schemaTable)
            colvarPk_CursoContratoFormacao.ColumnName = "PK_CursoContratoFormacao"
            colvarPk_CursoContratoFormacao.DataType = DbType.Int32
            colvarPk_CursoContratoFormacao.MaxLength = 0
            ' Identity column: AutoIncrement and IsPrimaryKey mark it as database-generated and as
            ' the key the record is identified by.
            colvarPk_CursoContratoFormacao.AutoIncrement = True
            colvarPk_CursoContratoFormacao.IsNullable = False
            colvarPk_CursoContratoFormacao.IsPrimaryKey = True
            colvarPk_CursoContratoFormacao.IsForeignKey = False
            colvarPk_CursoContratoFormacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarPk_CursoContratoFormacao)
            '
            Dim colvarFk_Curso As New TableSchema.TableColumn(schemaTable)
            ' The database spelling is FK_Curso while the property is Fk_Curso. Columns.Fk_Curso
            ' carries the database spelling.
            colvarFk_Curso.ColumnName = "FK_Curso"
            colvarFk_Curso.DataType = DbType.Int32
            colvarFk_Curso.MaxLength = 0
            colvarFk_Curso.AutoIncrement = False
            colvarFk_Curso.IsNullable = True
            colvarFk_Curso.IsPrimaryKey = False
            colvarFk_Curso.IsForeignKey = False
            colvarFk_Curso.IsReadOnly = False
            schemaTable.Columns.Add(colvarFk_Curso)
            '
            Dim colvarFk_Escola As New TableSchema.TableColumn(schemaTable)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schemaTable.Columns.Add(colvarFk_Escola)
            '
            Dim colvarClausula As New TableSchema.TableColumn(schemaTable)
            colvarClausula.ColumnName = "Clausula"
            ' AnsiString maps to non-Unicode text, and 255 is the length declared for this column.
            colvarClausula.DataType = DbType.AnsiString
            colvarClausula.MaxLength = 255
            colvarClausula.AutoIncrement = False
            colvarClausula.IsNullable = True
            colvarClausula.IsPrimaryKey = False
            colvarClausula.IsForeignKey = False
            colvarClausula.IsReadOnly = False
            schemaTable.Columns.Add(colvarClausula)
            '
            Dim colvarTituloClausula As New TableSchema.TableColumn(schemaTable)
            colvarTituloClausula.ColumnName = "TituloClausula"
            colvarTituloClausula.DataType = DbType.AnsiString
            colvarTituloClausula.MaxLength = 255
            colvarTituloClausula.AutoIncrement = False
            colvarTituloClausula.IsNullable = True
            colvarTituloClausula.IsPrimaryKey = False
            colvarTituloClausula.IsForeignKey = False
            colvarTituloClausula.IsReadOnly = False
            schemaTable.Columns.Add(colvarTituloClausula)
            '
            Dim colvarContrato As New TableSchema.TableColumn(schemaTable)
            colvarContrato.ColumnName = "Contrato"
            colvarContrato.DataType = DbType.AnsiString
            ' Integer.MaxValue sets no practical length limit on this text column, unlike the 255-
            ' and 50-character columns.
            colvarContrato.MaxLength = Integer.MaxValue
            colvarContrato.AutoIncrement = False
            colvarContrato.IsNullable = True
            colvarContrato.IsPrimaryKey = False
            colvarContrato.IsForeignKey = False
            colvarContrato.IsReadOnly = False
            schemaTable.Columns.Add(colvarContrato)
            '
            Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
            ' First of four nullable audit columns. Insert and Update pass each of them through
            ' from their arguments.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)
            '
            Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)
            '
            Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)
            '
            Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)
            '
            Dim colvarAnoLectivoInicio As New TableSchema.TableColumn(schemaTable)
            ' The two closing integer columns sit at indexes 10 and 11, read by
            ' AnoLectivoInicioColumn and AnoLectivoFimColumn.
            colvarAnoLectivoInicio.ColumnName = "AnoLectivoInicio"
            colvarAnoLectivoInicio.DataType = DbType.Int32
            colvarAnoLectivoInicio.MaxLength = 0
            colvarAnoLectivoInicio.AutoIncrement = False
            colvarAnoLectivoInicio.IsNullable = True
            colvarAnoLectivoInicio.IsPrimaryKey = False
            colvarAnoLectivoInicio.IsForeignKey = False
            colvarAnoLectivoInicio.IsReadOnly = False
            schemaTable.Columns.Add(colvarAnoLectivoInicio)
            '
            Dim colvarAnoLectivoFim As New TableSchema.TableColumn(schemaTable)
            colvarAnoLectivoFim.ColumnName = "AnoLectivoFim"
            colvarAnoLectivoFim.DataType = DbType.Int32
            colvarAnoLectivoFim.MaxLength = 0
            colvarAnoLectivoFim.AutoIncrement = False
            colvarAnoLectivoFim.IsNullable = True
            colvarAnoLectivoFim.IsPrimaryKey = False
            colvarAnoLectivoFim.IsForeignKey = False
            colvarAnoLectivoFim.IsReadOnly = False
            schemaTable.Columns.Add(colvarAnoLectivoFim)
            '
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_CursoContratoFormacao", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Starts a SubSonic Query against this table, building the schema first through Schema if
    ''' needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key is read straight as Integer, since its column is declared not nullable.
    ''' </summary>
    <XmlAttribute("Pk_CursoContratoFormacao")> _
    Public Property Pk_CursoContratoFormacao() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_CursoContratoFormacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_CursoContratoFormacao, value)
        End Set
    End Property

    <XmlAttribute("Fk_Curso")> _
    Public Property Fk_Curso() As Integer
        Get
            ' A null reads as 0, so 0 cannot distinguish a stored 0 from no value. Check
            ' Fk_CursoHasValue to tell them apart.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing Then
                Return 0
            Else
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso).Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Assigning any Integer, including 0, stores a value. Only setting Fk_CursoHasValue to
            ' False stores null.
            SetColumnValue(Columns.Fk_Curso, value)
        End Set
    End Property
    ''' <summary>
    ''' Excluded from XML serialization. Only the Fk_Curso attribute is written, so a null
    ''' serializes as 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_CursoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null. True stores 0 only when the column is currently
            ' null and leaves an existing value alone. Example: with Fk_Curso 12, setting True
            ' keeps 12; with null, setting True gives 0 and HasValue then reads True.
            If Not value Then
                SetColumnValue(Columns.Fk_Curso, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing Then
                SetColumnValue(Columns.Fk_Curso, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' Same null-to-0 mapping as Fk_Curso. Fk_EscolaHasValue distinguishes a stored 0 from
            ' null.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return 0
            Else
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same rules as Fk_CursoHasValue: False writes null, and True writes 0 only over a
            ' null.
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Clausula")> _
    Public Property Clausula() As String
        Get
            ' String columns need no HasValue partner, because a null passes through as Nothing.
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
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                ' A null reads back as 1 January 1900, so that date must be treated as no value.
                ' CreatedOnHasValue is the reliable test.
                Return New DateTime(1900, 1, 1)
            Else
                ' This branch runs only when the Nullable(Of DateTime) holds a value, so
                ' converting it to DateTime on return cannot meet a null.
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                ' Setting True over a null stores the same 1 January 1900 the getter substitutes.
                ' The getter's result is unchanged, but HasValue becomes True.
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
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                ' Same 1900-01-01 substitution as CreatedOn. ModifiedOnHasValue distinguishes it
                ' from a real null.
                Return New DateTime(1900, 1, 1)
            Else
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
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

    <XmlAttribute("AnoLectivoInicio")> _
    Public Property AnoLectivoInicio() As Integer
        Get
            ' A null maps to 0 as with the foreign keys. AnoLectivoInicioHasValue reports whether
            ' a year is actually stored.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoInicio) Is Nothing Then
                Return 0
            Else
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoInicio).Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivoInicio, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property AnoLectivoInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoInicio) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.AnoLectivoInicio, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoInicio) Is Nothing Then
                SetColumnValue(Columns.AnoLectivoInicio, 0)
            End If
        End Set
    End Property

    <XmlAttribute("AnoLectivoFim")> _
    Public Property AnoLectivoFim() As Integer
        Get
            ' Same null-to-0 pattern as AnoLectivoInicio, applied to the closing column.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoFim) Is Nothing Then
                Return 0
            Else
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoFim).Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivoFim, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property AnoLectivoFimHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoFim) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.AnoLectivoFim, Nothing)
            ElseIf value And GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivoFim) Is Nothing Then
                SetColumnValue(Columns.AnoLectivoFim, 0)
            End If
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates and saves a new row in one call. Every argument goes through the property setters,
    ''' so integers and dates are stored as values and never as null: passing 0 for Fk_Curso saves
    ''' 0. To save nulls, build an instance and set the HasValue flags instead.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Curso As Integer, ByVal varFk_Escola As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAnoLectivoInicio As Integer, ByVal varAnoLectivoFim As Integer)
        Dim newItem As New CursoContratoFormacao()
        newItem.Fk_Curso = varFk_Curso
        newItem.Fk_Escola = varFk_Escola
        newItem.Clausula = varClausula
        newItem.TituloClausula = varTituloClausula
        newItem.Contrato = varContrato
        newItem.CreatedOn = varCreatedOn
        newItem.CreatedBy = varCreatedBy
        newItem.ModifiedOn = varModifiedOn
        newItem.ModifiedBy = varModifiedBy
        newItem.AnoLectivoInicio = varAnoLectivoInicio
        newItem.AnoLectivoFim = varAnoLectivoFim

        ' Inside a web request the name passed to Save is the request user's. Otherwise, for
        ' example in a background thread, it is the thread's current principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            newItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


    ''' <summary>
    ''' Overwrites every column of the row with the given primary key without reading it first.
    ''' Callers must therefore pass current values for the columns they mean to keep, CreatedOn and
    ''' CreatedBy included.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_CursoContratoFormacao As Integer, ByVal varFk_Curso As Integer, ByVal varFk_Escola As Integer, ByVal varClausula As String, ByVal varTituloClausula As String, ByVal varContrato As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAnoLectivoInicio As Integer, ByVal varAnoLectivoFim As Integer)
        ' New() runs SetDefaults and MarkNew, so the record starts out flagged as new. IsNew is
        ' reset below.
        Dim updateItem As New CursoContratoFormacao()
        updateItem.Pk_CursoContratoFormacao = varPk_CursoContratoFormacao
        updateItem.Fk_Curso = varFk_Curso
        updateItem.Fk_Escola = varFk_Escola
        updateItem.Clausula = varClausula
        updateItem.TituloClausula = varTituloClausula
        updateItem.Contrato = varContrato
        updateItem.CreatedOn = varCreatedOn
        updateItem.CreatedBy = varCreatedBy
        updateItem.ModifiedOn = varModifiedOn
        updateItem.ModifiedBy = varModifiedBy
        updateItem.AnoLectivoInicio = varAnoLectivoInicio
        updateItem.AnoLectivoFim = varAnoLectivoFim
        ' Clearing IsNew makes Save treat the record as the existing row identified by
        ' Pk_CursoContratoFormacao, rather than as a new one.
        updateItem.IsNew = False

        ' Same choice of user name as in Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            updateItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            updateItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Columns Struct"

    Public Shared ReadOnly Property Pk_CursoContratoFormacaoColumn() As TableSchema.TableColumn
        Get
            ' Lookup by index: 0 is the first column added in GetTableSchema, and each of these
            ' indexes must follow that order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property ClausulaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property TituloClausulaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ContratoColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property AnoLectivoInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLectivoFimColumn() As TableSchema.TableColumn
        Get
            ' Index 11 is the last column added, AnoLectivoFim.
            Return Schema.Columns(11)
        End Get
    End Property

    ''' <summary>
    ''' Holds the database column names that the property accessors pass to GetColumnValue and
    ''' SetColumnValue. The database spelling, such as PK_ and FK_, differs in case from the
    ''' property names.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' Visual Basic requires a structure to declare at least one instance member, and this
        ''' field fills that requirement.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_CursoContratoFormacao As String = "PK_CursoContratoFormacao"
        Public Shared Fk_Curso As String = "FK_Curso"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Clausula As String = "Clausula"
        Public Shared TituloClausula As String = "TituloClausula"
        Public Shared Contrato As String = "Contrato"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared AnoLectivoInicio As String = "AnoLectivoInicio"
        Public Shared AnoLectivoFim As String = "AnoLectivoFim"
    End Structure

#End Region

End Class
End Namespace
