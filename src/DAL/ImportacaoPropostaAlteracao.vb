' Wraps one row of the M_ImportacaoPropostaAlteracao table as a SubSonic active record, with typed
' properties that read and write column values by the names held in the Columns structure. The
' table schema is built once in GetTableSchema, kept in BaseSchema and registered with the
' provider. Every constructor calls SetSQLProps first, so the schema exists before defaults are
' applied or a row is loaded. Nullable columns appear as plain Int32 or DateTime values, each
' paired with a HasValue flag that tells a real value from a null. The shared Insert and Update
' helpers fill a fresh instance from their arguments and save it under the current user's name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL

''' <summary>
''' This is an ActiveRecord class which wraps the M_ImportacaoPropostaAlteracao table.
''' </summary>
<Serializable()> _
Public Class ImportacaoPropostaAlteracao
    Inherits ActiveRecord(Of ImportacaoPropostaAlteracao)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds an unsaved record in a fixed order: the schema, then the column defaults from
    ''' SetDefaults, then MarkNew, so that a later Save inserts rather than updates.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub


    ''' <summary>
    ''' With useDatabaseDefaults False no defaults are applied at all; with True, ForceDefaults is
    ''' used in place of SetDefaults. Either way the record is marked new.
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
    ''' Loads an existing row by its primary key value; unlike the constructors above it does not
    ''' call MarkNew, so the record's state is left to the load.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching columnName against columnValue; columnName should be one of the
    ''' strings in Columns, such as Columns.Fk_Professor.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared so that Schema can call it without an instance; GetTableSchema does nothing once the
    ''' schema is initialized, so each constructor calling it again is cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region


    ''' <summary>
    ''' The database assigns this value on insert because the column is declared AutoIncrement;
    ''' Update relies on it to pick which row to overwrite.
    ''' </summary>
    <XmlAttribute("Pk_ImportacaoPropostaAlteracao")> _
    Public Property Pk_ImportacaoPropostaAlteracao() As [Int32]

        Get
            Return GetColumnValue(Of [Int32])(Columns.Pk_ImportacaoPropostaAlteracao)
        End Get
        Set(ByVal Value As [Int32])
            SetColumnValue(Columns.Pk_ImportacaoPropostaAlteracao, Value)
        End Set
    End Property

    <XmlAttribute("Fk_ImportacaoProposta")> _
    Public Property Fk_ImportacaoProposta() As [Int32]

        Get
            ' A null column reads as 0, so here a stored 0 cannot be told apart from null; check
            ' Fk_ImportacaoPropostaHasValue when that matters.
            Dim intTemp = GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_ImportacaoProposta)
            If Not intTemp.HasValue Then
                Return 0

            Else
                Return intTemp.Value
            End If
        End Get
        Set(ByVal Value As [Int32])
            SetColumnValue(Columns.Fk_ImportacaoProposta, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this out of serialized output because it only mirrors whether
    ''' Fk_ImportacaoProposta is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_ImportacaoPropostaHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_ImportacaoProposta).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_ImportacaoProposta)
            ' False writes a database null. True writes the placeholder 0 only when the column is
            ' currently null, so an existing value such as 57 is kept. Example: a null column,
            ' then HasValue = True, gives 0 and HasValue then reads True.
            If value = False Then
                SetColumnValue(Columns.Fk_ImportacaoProposta, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.Fk_ImportacaoProposta, 0)
            End If

        End Set
    End Property

    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As [Int32]

        Get
            ' Same null-to-0 mapping as Fk_ImportacaoProposta; use Fk_ProfessorHasValue to detect
            ' a real null.
            Dim intTemp = GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_Professor)
            If Not intTemp.HasValue Then
                Return 0

            Else
                Return intTemp.Value
            End If
        End Get
        Set(ByVal Value As [Int32])
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProfessorHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_Professor).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [Int32]))(Columns.Fk_Professor)
            ' Same rule as the other flags: False nulls the column, and True fills the column with
            ' 0 only when it is null.
            If value = False Then
                SetColumnValue(Columns.Fk_Professor, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.Fk_Professor, 0)
            End If

        End Set
    End Property

    <XmlAttribute("DataReuniaoAlterada")> _
    Public Property DataReuniaoAlterada() As [DateTime]

        Get
            ' A null date reads as 1 January 1900, the same placeholder the HasValue setter
            ' writes, so a stored date on that day cannot be told from null without
            ' DataReuniaoAlteradaHasValue.
            Dim datetimeTemp = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DataReuniaoAlterada)
            If Not datetimeTemp.HasValue Then
                Return New [DateTime](1900, 1, 1)

            Else
                Return datetimeTemp.Value
            End If
        End Get
        Set(ByVal Value As [DateTime])
            SetColumnValue(Columns.DataReuniaoAlterada, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataReuniaoAlteradaHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DataReuniaoAlterada).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DataReuniaoAlterada)
            ' Setting True on a null column stores 1900-01-01; setting True on a column that
            ' already holds a date keeps that date.
            If value = False Then
                SetColumnValue(Columns.DataReuniaoAlterada, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.DataReuniaoAlterada, New [DateTime](1900, 1, 1))
            End If

        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As [DateTime]

        Get
            Dim datetimeTemp = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.CreatedOn)
            ' Null reads as the 1900-01-01 placeholder, as in DataReuniaoAlterada.
            If Not datetimeTemp.HasValue Then
                Return New [DateTime](1900, 1, 1)

            Else
                Return datetimeTemp.Value
            End If
        End Get
        Set(ByVal Value As [DateTime])
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.CreatedOn)
            ' Same null and placeholder rule as the other date flags.
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New [DateTime](1900, 1, 1))
            End If

        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As [String]

        Get
            ' Strings have no HasValue companion and no placeholder; the value passes through
            ' GetColumnValue as is, and the schema caps it at 250 ANSI characters.
            Return GetColumnValue(Of [String])(Columns.CreatedBy)
        End Get
        Set(ByVal Value As [String])
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property


    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As [DateTime]

        Get
            Dim datetimeTemp = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.ModifiedOn)
            ' Null reads as 1900-01-01; ModifiedOnHasValue tells the two apart.
            If Not datetimeTemp.HasValue Then
                Return New [DateTime](1900, 1, 1)

            Else
                Return datetimeTemp.Value
            End If
        End Get
        Set(ByVal Value As [DateTime])
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.ModifiedOn).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.ModifiedOn)
            ' False nulls ModifiedOn; True stores 1900-01-01 only if it is null.
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New [DateTime](1900, 1, 1))
            End If

        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As [String]

        Get
            Return GetColumnValue(Of [String])(Columns.ModifiedBy)
        End Get
        Set(ByVal Value As [String])
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property


    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As [DateTime]

        Get
            Dim datetimeTemp = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DeletedOn)
            ' Null reads as 1900-01-01, so check DeletedOnHasValue before treating this date as a
            ' real deletion time.
            If Not datetimeTemp.HasValue Then
                Return New [DateTime](1900, 1, 1)

            Else
                Return datetimeTemp.Value
            End If
        End Get
        Set(ByVal Value As [DateTime])
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As [Boolean]

        Get
            Return GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DeletedOn).HasValue
        End Get
        Set(ByVal value As [Boolean])
            Dim curValue = GetColumnValue(Of [Nullable](Of [DateTime]))(Columns.DeletedOn)
            ' False nulls DeletedOn; True stores 1900-01-01 only if it is null.
            If value = False Then
                SetColumnValue(Columns.DeletedOn, Nothing)

            ElseIf value = True And Not curValue.HasValue Then
                SetColumnValue(Columns.DeletedOn, New [DateTime](1900, 1, 1))
            End If

        End Set
    End Property

    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy() As [String]

        Get
            Return GetColumnValue(Of [String])(Columns.DeletedBy)
        End Get
        Set(ByVal Value As [String])
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property


    ''' <summary>
    ''' Creates and saves a new row in one call, with no primary key argument because the database
    ''' generates it. Every nullable column receives the supplied value, so a row inserted here
    ''' never has a null in DataReuniaoAlterada, DeletedOn or the others; to keep one null, build an
    ''' instance, set its HasValue flag to False and save it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_ImportacaoProposta As Int32, ByVal varFk_Professor As Int32, ByVal varDataReuniaoAlterada As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim newItem As New ImportacaoPropostaAlteracao()

        newItem.Fk_ImportacaoProposta = varFk_ImportacaoProposta
        newItem.Fk_Professor = varFk_Professor
        newItem.DataReuniaoAlterada = varDataReuniaoAlterada
        newItem.CreatedOn = varCreatedOn
        newItem.CreatedBy = varCreatedBy
        newItem.ModifiedOn = varModifiedOn
        newItem.ModifiedBy = varModifiedBy
        newItem.DeletedOn = varDeletedOn
        newItem.DeletedBy = varDeletedBy

        ' Under ASP.NET the request user's name is passed to Save; otherwise the name on the
        ' current thread's principal is used.
        If Not System.Web.HttpContext.Current Is Nothing Then
            newItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If


    End Sub

    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_ImportacaoPropostaAlteracao without
    ''' reading it first, so any column the caller does not mean to change must still be passed its
    ''' current value.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ImportacaoPropostaAlteracao As Int32, ByVal varFk_ImportacaoProposta As Int32, ByVal varFk_Professor As Int32, ByVal varDataReuniaoAlterada As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim newItem As New ImportacaoPropostaAlteracao()

        newItem.Pk_ImportacaoPropostaAlteracao = varPk_ImportacaoPropostaAlteracao
        newItem.Fk_ImportacaoProposta = varFk_ImportacaoProposta
        newItem.Fk_Professor = varFk_Professor
        newItem.DataReuniaoAlterada = varDataReuniaoAlterada
        newItem.CreatedOn = varCreatedOn
        newItem.CreatedBy = varCreatedBy
        newItem.ModifiedOn = varModifiedOn
        newItem.ModifiedBy = varModifiedBy
        newItem.DeletedOn = varDeletedOn
        newItem.DeletedBy = varDeletedBy
        ' The constructor marked this instance new; clearing IsNew makes Save treat it as an
        ' existing row and update by primary key instead of inserting a second row.
        newItem.IsNew = False

        If Not System.Web.HttpContext.Current Is Nothing Then
            newItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub

    #Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first use, so shared members such as CreateQuery and the column
    ''' properties work before any instance exists.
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
        ' The schema is built and registered only when it is not yet initialized; later calls
        ' return at once.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_ImportacaoPropostaAlteracao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkImportacaoPropostaAlteracao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' Primary key, auto-incremented and not nullable; as the first column added it sits at
            ' index 0, which Pk_ImportacaoPropostaAlteracaoColumn reads by position.
            colvarPkImportacaoPropostaAlteracao.ColumnName = "PK_ImportacaoPropostaAlteracao"
            colvarPkImportacaoPropostaAlteracao.DataType = DbType.Int32
            colvarPkImportacaoPropostaAlteracao.MaxLength = 0
            colvarPkImportacaoPropostaAlteracao.AutoIncrement = True
            colvarPkImportacaoPropostaAlteracao.IsNullable = False
            colvarPkImportacaoPropostaAlteracao.IsPrimaryKey = True
            colvarPkImportacaoPropostaAlteracao.IsForeignKey = False
            colvarPkImportacaoPropostaAlteracao.IsReadOnly = False
            ' The order of these Add calls fixes the indexes 0 to 9 used by the column properties
            ' at the end of the class, so inserting or moving a column here shifts every one of
            ' them.
            schemaTable.Columns.Add(colvarPkImportacaoPropostaAlteracao)

            Dim colvarFkImportacaoProposta As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkImportacaoProposta.ColumnName = "FK_ImportacaoProposta"
            colvarFkImportacaoProposta.DataType = DbType.Int32
            colvarFkImportacaoProposta.MaxLength = 0
            colvarFkImportacaoProposta.AutoIncrement = False
            colvarFkImportacaoProposta.IsNullable = True
            colvarFkImportacaoProposta.IsPrimaryKey = False
            ' IsForeignKey is False despite the column name, so the schema records no relation to
            ' another table.
            colvarFkImportacaoProposta.IsForeignKey = False
            colvarFkImportacaoProposta.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkImportacaoProposta)

            Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessor.ColumnName = "FK_Professor"
            colvarFkProfessor.DataType = DbType.Int32
            colvarFkProfessor.MaxLength = 0
            colvarFkProfessor.AutoIncrement = False
            colvarFkProfessor.IsNullable = True
            colvarFkProfessor.IsPrimaryKey = False
            colvarFkProfessor.IsForeignKey = False
            colvarFkProfessor.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessor)

            Dim colvarDataReuniaoAlterada As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDataReuniaoAlterada.ColumnName = "DataReuniaoAlterada"
            colvarDataReuniaoAlterada.DataType = DbType.DateTime
            colvarDataReuniaoAlterada.MaxLength = 0
            colvarDataReuniaoAlterada.AutoIncrement = False
            colvarDataReuniaoAlterada.IsNullable = True
            colvarDataReuniaoAlterada.IsPrimaryKey = False
            colvarDataReuniaoAlterada.IsForeignKey = False
            colvarDataReuniaoAlterada.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataReuniaoAlterada)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            ' The three user-name columns are ANSI strings of at most 250 characters.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 250
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarDeletedBy)

            ' BaseSchema is what the Schema property returns from now on.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_ImportacaoPropostaAlteracao", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns a SubSonic Query over this table; reading Schema ensures the schema is built first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

    #Region "Columns Struct"
    ''' <summary>
    ''' Column names used by the property getters and setters; each string must equal the ColumnName
    ''' given in GetTableSchema, including the upper-case PK and FK prefixes.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and this field is
        ''' there for that.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_ImportacaoPropostaAlteracao As String = "PK_ImportacaoPropostaAlteracao"
        Public Shared Fk_ImportacaoProposta As String = "FK_ImportacaoProposta"
        Public Shared Fk_Professor As String = "FK_Professor"
        Public Shared DataReuniaoAlterada As String = "DataReuniaoAlterada"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"

    End Structure
#End Region

    #Region "Shared Column Schema"
    #Region "Column Properties"

    ''' <summary>
    ''' Looks the column up by position, not by name; index 0 is the first column added in
    ''' GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ImportacaoPropostaAlteracaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property


    Public Shared ReadOnly Property Fk_ImportacaoPropostaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property


    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property


    Public Shared ReadOnly Property DataReuniaoAlteradaColumn() As TableSchema.TableColumn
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


    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property


    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            ' Index 9 is the last column added; these indexes and the Add order in GetTableSchema
            ' must change together.
            Return Schema.Columns(9)
        End Get
    End Property

    #End Region

#End Region


End Class

End Namespace
