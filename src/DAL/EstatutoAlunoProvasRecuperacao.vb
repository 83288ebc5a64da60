' Maps one row of the M_EstatutoAlunoProvasRecuperacao table onto a SubSonic ActiveRecord object,
' backed by one shared table schema that every constructor, query and column accessor goes
' through. GetTableSchema declares the twelve columns only while IsSchemaInitialized is false and
' registers the result with the SubSonicProvider. The typed properties then read and write those
' columns by the names held in the Columns structure. Nullable integer and date columns are
' exposed as plain values with substitute defaults, each paired with a HasValue flag that reports
' or sets the real null state. The shared Insert and Update methods build a record from their
' arguments and save it under the current web or thread user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Xml.Serialization


Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_EstatutoAlunoProvasRecuperacao table.
''' </summary>
<Serializable()> _
Public Class EstatutoAlunoProvasRecuperacao
    Inherits ActiveRecord(Of EstatutoAlunoProvasRecuperacao)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates an unsaved record: the schema is ensured before defaults are applied, and MarkNew
    ''' comes last so that a later Save performs an insert rather than an update.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        Me.InitSetDefaults()
        Me.MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, SetDefaults is never called here. Database defaults
    ''' are applied through ForceDefaults only when useDatabaseDefaults is True, so passing False
    ''' applies neither kind of default before the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            Me.ForceDefaults()
        End If
        Me.MarkNew()
    End Sub

    ''' <summary>
    ''' Small wrapper so that each constructor applies the base class defaults the same way before
    ''' anything is loaded over them.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID. Defaults are set before LoadByKey so that the
    ''' loaded values replace them. MarkNew is not called here, so whether the record counts as new
    ''' is left to the load.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        Me.LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching columnName against columnValue, in the same schema, then defaults, then
    ''' load order as the key constructor. columnName should be one of the database names in the
    ''' Columns structure, not a property name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        Me.LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared so that every constructor and the Schema property can make sure the table definition
    ''' exists before any column is touched. The actual work is guarded inside GetTableSchema, so
    ''' repeated calls do not rebuild it.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Lazy accessor used by CreateQuery and every ...Column property. If BaseSchema has not been
    ''' set yet, it is built on demand, so callers never need to construct a record first.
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
    ''' The order of the Columns.Add calls below matters. The shared ...Column properties fetch
    ''' columns by position, so index 0 must stay the key, 3 must stay Data and 11 must stay
    ''' ModifiedBy. Adding a new column anywhere except the end shifts every later index.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As New TableSchema.Table("M_EstatutoAlunoProvasRecuperacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' A fresh collection is assigned before any column is added, so the definitions below
            ' start from an empty list.
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkEstatutoAlunoProvasRecuperacao As New TableSchema.TableColumn(schemaTable)
            ' Identity key: with AutoIncrement set, Insert never assigns it and the database
            ' supplies the value. Update depends on it to pick the row to change, and the getter
            ' reads it as a plain Integer with no null branch because IsNullable is False.
            colvarPkEstatutoAlunoProvasRecuperacao.ColumnName = "PK_EstatutoAlunoProvasRecuperacao"
            colvarPkEstatutoAlunoProvasRecuperacao.DataType = DbType.Int32
            colvarPkEstatutoAlunoProvasRecuperacao.MaxLength = 0
            colvarPkEstatutoAlunoProvasRecuperacao.AutoIncrement = True
            colvarPkEstatutoAlunoProvasRecuperacao.IsNullable = False
            colvarPkEstatutoAlunoProvasRecuperacao.IsPrimaryKey = True
            colvarPkEstatutoAlunoProvasRecuperacao.IsForeignKey = False
            colvarPkEstatutoAlunoProvasRecuperacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkEstatutoAlunoProvasRecuperacao)

            Dim colvarFkMatricula As New TableSchema.TableColumn(schemaTable)
            colvarFkMatricula.ColumnName = "FK_Matricula"
            colvarFkMatricula.DataType = DbType.Int32
            colvarFkMatricula.MaxLength = 0
            colvarFkMatricula.AutoIncrement = False
            ' IsNullable True is the case that the null branch of the Fk_Matricula getter and the
            ' Fk_MatriculaHasValue property exist to handle. The same applies to every other
            ' nullable integer and date column below.
            colvarFkMatricula.IsNullable = True
            colvarFkMatricula.IsPrimaryKey = False
            colvarFkMatricula.IsForeignKey = False
            colvarFkMatricula.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkMatricula)

            Dim colvarFkMatrizCurricular As New TableSchema.TableColumn(schemaTable)
            colvarFkMatrizCurricular.ColumnName = "FK_MatrizCurricular"
            colvarFkMatrizCurricular.DataType = DbType.Int32
            colvarFkMatrizCurricular.MaxLength = 0
            colvarFkMatrizCurricular.AutoIncrement = False
            colvarFkMatrizCurricular.IsNullable = True
            colvarFkMatrizCurricular.IsPrimaryKey = False
            colvarFkMatrizCurricular.IsForeignKey = False
            colvarFkMatrizCurricular.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkMatrizCurricular)

            Dim colvarData As New TableSchema.TableColumn(schemaTable)
            colvarData.ColumnName = "Data"
            ' Data is nullable, and its property returns DateTime(1900, 1, 1) for null. That
            ' fallback is indistinguishable from a stored value of the same date unless
            ' DataHasValue is checked.
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schemaTable.Columns.Add(colvarData)

            Dim colvarModalidade As New TableSchema.TableColumn(schemaTable)
            colvarModalidade.ColumnName = "Modalidade"
            ' AnsiString is a non-Unicode string type. The schema declares 8000 characters here,
            ' 600 for Avaliacao and 50 for each of the two audit name columns.
            colvarModalidade.DataType = DbType.AnsiString
            colvarModalidade.MaxLength = 8000
            colvarModalidade.AutoIncrement = False
            colvarModalidade.IsNullable = True
            colvarModalidade.IsPrimaryKey = False
            colvarModalidade.IsForeignKey = False
            colvarModalidade.IsReadOnly = False
            schemaTable.Columns.Add(colvarModalidade)

            Dim colvarAvaliacao As New TableSchema.TableColumn(schemaTable)
            colvarAvaliacao.ColumnName = "Avaliacao"
            colvarAvaliacao.DataType = DbType.AnsiString
            colvarAvaliacao.MaxLength = 600
            colvarAvaliacao.AutoIncrement = False
            colvarAvaliacao.IsNullable = True
            colvarAvaliacao.IsPrimaryKey = False
            colvarAvaliacao.IsForeignKey = False
            colvarAvaliacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarAvaliacao)

            Dim colvarFaltasJustificadasRecupera As New TableSchema.TableColumn(schemaTable)
            ' FaltasJustificadasRecupera and FaltasInJustificadasRecupera follow the same nullable
            ' Int32 pattern as the two FK columns, and their properties return 0 for null.
            colvarFaltasJustificadasRecupera.ColumnName = "FaltasJustificadasRecupera"
            colvarFaltasJustificadasRecupera.DataType = DbType.Int32
            colvarFaltasJustificadasRecupera.MaxLength = 0
            colvarFaltasJustificadasRecupera.AutoIncrement = False
            colvarFaltasJustificadasRecupera.IsNullable = True
            colvarFaltasJustificadasRecupera.IsPrimaryKey = False
            colvarFaltasJustificadasRecupera.IsForeignKey = False
            colvarFaltasJustificadasRecupera.IsReadOnly = False
            schemaTable.Columns.Add(colvarFaltasJustificadasRecupera)

            Dim colvarFaltasInJustificadasRecupera As New TableSchema.TableColumn(schemaTable)
            colvarFaltasInJustificadasRecupera.ColumnName = "FaltasInJustificadasRecupera"
            colvarFaltasInJustificadasRecupera.DataType = DbType.Int32
            colvarFaltasInJustificadasRecupera.MaxLength = 0
            colvarFaltasInJustificadasRecupera.AutoIncrement = False
            colvarFaltasInJustificadasRecupera.IsNullable = True
            colvarFaltasInJustificadasRecupera.IsPrimaryKey = False
            colvarFaltasInJustificadasRecupera.IsForeignKey = False
            colvarFaltasInJustificadasRecupera.IsReadOnly = False
            schemaTable.Columns.Add(colvarFaltasInJustificadasRecupera)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
            ' The audit columns are declared like any other nullable column. Insert and Update
            ' assign them from their arguments before saving.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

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

            ' Setting BaseSchema is what makes the Schema property stop rebuilding on later reads.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_EstatutoAlunoProvasRecuperacao", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns a new SubSonic Query over this table. Going through Schema means the definition is
    ''' built first even if no record has been created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_EstatutoAlunoProvasRecuperacao")> _
    Public Property Pk_EstatutoAlunoProvasRecuperacao() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EstatutoAlunoProvasRecuperacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EstatutoAlunoProvasRecuperacao, value)
        End Set
    End Property

    <XmlAttribute("Fk_Matricula")> _
    Public Property Fk_Matricula() As Integer
        Get
            ' The column is read as Integer? so that a database null can be detected rather than
            ' failing the conversion. Null is then collapsed to 0, which means 0 alone cannot tell
            ' an unset reference from a stored 0.
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Assigning any Integer stores a non-null value. The only way to put null back is
            ' Fk_MatriculaHasValue = False.
            SetColumnValue(Columns.Fk_Matricula, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MatriculaHasValue() As Boolean
        Get
            ' Reports the real null state of the column, independent of the 0 that the
            ' Fk_Matricula getter substitutes.
            If GetColumnValue(Of Integer?)(Columns.Fk_Matricula).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False stores null. Setting True writes 0 only when the column is currently
            ' null, so an existing value such as 42 is kept, while a null becomes 0.
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
            If Not value Then
                SetColumnValue(Columns.Fk_Matricula, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_Matricula, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-0 handling as Fk_Matricula, with Fk_MatrizCurricularHasValue as its null flag.
    ''' </summary>
    <XmlAttribute("Fk_MatrizCurricular")> _
    Public Property Fk_MatrizCurricular() As Integer
        Get
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatrizCurricular)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatrizCurricular, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MatrizCurricularHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_MatrizCurricular).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same clear-or-seed logic as Fk_MatriculaHasValue: False nulls the column, and True
            ' seeds 0 only over a null.
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatrizCurricular)
            If Not value Then
                SetColumnValue(Columns.Fk_MatrizCurricular, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Fk_MatrizCurricular, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Data")> _
    Public Property Data() As DateTime
        Get
            Dim columnValue As DateTime?
            columnValue = GetColumnValue(Of DateTime?)(Columns.Data)
            If Not columnValue.HasValue Then
                ' A null date comes back as DateTime(1900, 1, 1). DataHasValue = True on a null
                ' column writes that same date, so reading Data alone cannot show whether it was
                ' stored or substituted.
                Return New DateTime(1900, 1, 1)
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Data, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.Data).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same clear-or-seed logic as the integer flags, except that the seed is the
            ' DateTime(1900, 1, 1) fallback instead of 0.
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.Data)
            If Not value Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Modalidade")> _
    Public Property Modalidade() As String
        Get
            ' String columns have no fallback and no HasValue companion. A null column reads back
            ' as Nothing, so callers must handle Nothing themselves.
            Return GetColumnValue(Of String)(Columns.Modalidade)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Modalidade, value)
        End Set
    End Property

    <XmlAttribute("Avaliacao")> _
    Public Property Avaliacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Avaliacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Avaliacao, value)
        End Set
    End Property

    <XmlAttribute("FaltasJustificadasRecupera")> _
    Public Property FaltasJustificadasRecupera() As Integer
        Get
            ' Returns 0 for null, like the FK columns. FaltasJustificadasRecuperaHasValue is the
            ' only way to tell null apart from a stored zero.
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.FaltasJustificadasRecupera)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FaltasJustificadasRecupera, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property FaltasJustificadasRecuperaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.FaltasJustificadasRecupera).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.FaltasJustificadasRecupera)
            If Not value Then
                SetColumnValue(Columns.FaltasJustificadasRecupera, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.FaltasJustificadasRecupera, 0)
            End If
        End Set
    End Property

    <XmlAttribute("FaltasInJustificadasRecupera")> _
    Public Property FaltasInJustificadasRecupera() As Integer
        Get
            ' Same null-to-0 read as FaltasJustificadasRecupera. Its HasValue companion below
            ' clears the column or seeds 0 in the same way.
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.FaltasInJustificadasRecupera)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FaltasInJustificadasRecupera, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property FaltasInJustificadasRecuperaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.FaltasInJustificadasRecupera).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.FaltasInJustificadasRecupera)
            If Not value Then
                SetColumnValue(Columns.FaltasInJustificadasRecupera, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.FaltasInJustificadasRecupera, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim columnValue As DateTime?
            ' CreatedOn, like ModifiedOn below, returns the DateTime(1900, 1, 1) fallback for
            ' null, so a record never given a creation time reads as that date instead of failing.
            columnValue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not columnValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Returns Nothing for a null column, like the other string properties. There is no
            ' length check against the declared 50 characters here.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim columnValue As DateTime?
            columnValue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not columnValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not val.HasValue Then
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

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates and saves a new row in one call. Every parameter is a non-nullable value and each
    ''' one is assigned, so the nullable integer and date columns are always written with a value.
    ''' For example, passing 0 for varFk_Matricula stores 0, not null. The key is not a parameter
    ''' because the database generates it.
    ''' </summary>
    Public Shared Sub Insert( _
    ByVal varFk_Matricula As Integer, _
    ByVal varFk_MatrizCurricular As Integer, _
    ByVal varData As DateTime, _
    ByVal varModalidade As String, _
    ByVal varAvaliacao As String, _
    ByVal varFaltasJustificadasRecupera As Integer, _
    ByVal varFaltasInJustificadasRecupera As Integer, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String)
        ' The parameterless constructor applies defaults and marks the record new, so the Save
        ' below performs an insert.
        Dim item As New EstatutoAlunoProvasRecuperacao()

        item.Fk_Matricula = varFk_Matricula

        item.Fk_MatrizCurricular = varFk_MatrizCurricular

        item.Data = varData

        item.Modalidade = varModalidade

        item.Avaliacao = varAvaliacao

        item.FaltasJustificadasRecupera = varFaltasJustificadasRecupera

        item.FaltasInJustificadasRecupera = varFaltasInJustificadasRecupera

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Inside a web request, the save is attributed to the request user's identity name.
        ' Outside one, the current thread principal's identity name is used instead.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the row identified by varPk_EstatutoAlunoProvasRecuperacao with the supplied
    ''' values and does not read the row first. Every column, including CreatedOn and CreatedBy, is
    ''' assigned from the arguments, so callers must pass the existing creation values to keep them.
    ''' </summary>
    Public Shared Sub Update( _
    ByVal varPk_EstatutoAlunoProvasRecuperacao As Integer, _
    ByVal varFk_Matricula As Integer, _
    ByVal varFk_MatrizCurricular As Integer, _
    ByVal varData As DateTime, _
    ByVal varModalidade As String, _
    ByVal varAvaliacao As String, _
    ByVal varFaltasJustificadasRecupera As Integer, _
    ByVal varFaltasInJustificadasRecupera As Integer, _
    ByVal varCreatedOn As DateTime, _
    ByVal varCreatedBy As String, _
    ByVal varModifiedOn As DateTime, _
    ByVal varModifiedBy As String)
        ' A blank record is built rather than loaded, so nothing from the stored row carries over.
        ' The constructor also marks it new, which is reversed further down.
        Dim item As New EstatutoAlunoProvasRecuperacao()

        ' The key must be assigned for Save to know which row to update. A key that matches no row
        ' leaves the table unchanged by this call.
        item.Pk_EstatutoAlunoProvasRecuperacao = varPk_EstatutoAlunoProvasRecuperacao

        item.Fk_Matricula = varFk_Matricula

        item.Fk_MatrizCurricular = varFk_MatrizCurricular

        item.Data = varData

        item.Modalidade = varModalidade

        item.Avaliacao = varAvaliacao

        item.FaltasJustificadasRecupera = varFaltasJustificadasRecupera

        item.FaltasInJustificadasRecupera = varFaltasInJustificadasRecupera

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Clearing IsNew after all values are set makes Save issue an update against the assigned
        ' key. Without it, the values would be inserted as a new row and the supplied key would be
        ' ignored in favour of a generated one.
        item.IsNew = False

        ' Same user attribution as Insert: the web request identity when there is one, otherwise
        ' the thread principal.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Shared Columns"

    ''' <summary>
    ''' Each of these shared accessors returns the column at a fixed position in Schema.Columns,
    ''' matching the Add order in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EstatutoAlunoProvasRecuperacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
        Get
            ' Index 3 because Data was the fourth column added, after the key and the two FK
            ' columns. Reordering the Add calls would silently make this return a different
            ' column.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property ModalidadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property AvaliacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property FaltasJustificadasRecuperaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property FaltasInJustificadasRecuperaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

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

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Database column names used by the properties and available to LoadByParam callers and
    ''' queries. Each string must match the ColumnName declared in GetTableSchema, including the
    ''' uppercase PK_ and FK_ prefixes that the property names do not use.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' This instance field is present because a Visual Basic structure must declare at least
        ''' one instance member, and every other member here is Shared.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_EstatutoAlunoProvasRecuperacao As String = "PK_EstatutoAlunoProvasRecuperacao"
        Public Shared Fk_Matricula As String = "FK_Matricula"
        Public Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
        Public Shared Data As String = "Data"
        Public Shared Modalidade As String = "Modalidade"
        Public Shared Avaliacao As String = "Avaliacao"
        Public Shared FaltasJustificadasRecupera As String = "FaltasJustificadasRecupera"
        Public Shared FaltasInJustificadasRecupera As String = "FaltasInJustificadasRecupera"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure
#End Region

End Class


End Namespace
