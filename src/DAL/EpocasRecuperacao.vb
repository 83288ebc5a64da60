' Maps one row of the dbo.D_EpocasRecuperacao table to an ActiveRecord object, and supplies a list
' type that can prune loaded records in memory. The record builds a fourteen-column table
' description once and registers it with the SubSonicProvider data service. Every typed property
' then reads and writes its column through GetColumnValue and SetColumnValue, keyed by the names
' in the Columns structure. Nullable columns are exposed as plain values that substitute 0, False
' or 1900-01-01 for null, and each is paired with a HasValue flag that tells null apart and can
' set it. Shared Insert and Update helpers fill a fresh record from arguments and save it under
' the current user's name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EpocasRecuperacao class.
''' </summary>
<Serializable> _
Public Class EpocasRecuperacaoCollection
    Inherits ActiveList(Of EpocasRecuperacao, EpocasRecuperacaoCollection)
    ''' <summary>
    ''' Takes no arguments and does no work of its own, so the list holds only what is later added
    ''' to it through its ActiveList base.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EpocasRecuperacaoCollection</returns>
    Public Function Filter() As EpocasRecuperacaoCollection
        ' Walks the list from the last index down to 0, so removing the current item never shifts
        ' an item that is still to be visited. Counting upward would skip the element that slides
        ' into the freed slot. An empty list skips the loop and is returned unchanged.
        For i As Integer = Me.Count - 1 To 0 Step -1
            ' The item is read once per index, and every clause is tested against this same item.
            Dim item As EpocasRecuperacao = Me(i)
            ' Clauses combine as AND: an item stays only if every Equals clause matches it.
            ' Clauses with any other comparison never cause removal. With no clauses, the list is
            ' returned as it is.
            For Each clause As Where In Me.wheres
                ' The flag is reset for each clause, so only the current clause decides whether
                ' this pass removes the item.
                Dim remove As Boolean = False
                ' The property is looked up by name, ignoring case, so ColumnName may be spelled
                ' as the property is (Pk_EpocaRecuperacao) or as the database column
                ' (PK_EpocaRecuperacao).
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(clause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' A clause that names a property without a getter leaves the item in place.
                If pi.CanRead Then
                    ' Nullable columns come back through their typed getters, which replace null
                    ' with 0, False or 1900-01-01. A clause Fk_Escola = 0 therefore keeps rows
                    ' whose FK_Escola is null as well as rows that hold 0.
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case clause.Comparison
                        Case Comparison.Equals
                            ' Object.Equals compares the boxed values by type and value. An
                            ' Integer 5 equals an Integer 5 but not a Long 5 or the string 5, so
                            ' ParameterValue must have the property's own type to match.
                            If Not Object.Equals(value, clause.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                ' Removal is followed at once by Exit For, so an item is removed at most once and
                ' its remaining clauses are not evaluated.
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, now pruned in place, so the call can be chained; the original
        ' contents are not kept anywhere.
        Return Me
    End Function


End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_EpocasRecuperacao table.
''' </summary>
<Serializable> _
Public Class EpocasRecuperacao
    Inherits ActiveRecord(Of EpocasRecuperacao)
#Region ".ctors and Default Settings"


    ''' <summary>
    ''' Builds a blank record for insertion. The schema is ensured first, then column defaults are
    ''' applied, and MarkNew flags the record as new so a later Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Like the parameterless form, except that SetDefaults is never run. When useDatabaseDefaults
    ''' is True, ForceDefaults is called instead; when it is False, no defaults are applied at all
    ''' before MarkNew.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Shared step for the constructors that start from default values; the useDatabaseDefaults
    ''' constructor bypasses it.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Applies defaults, then loads the row whose primary key equals keyID. MarkNew is not called
    ''' on this path.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by a single column match. columnName is a database column name such as those held in
    ''' the Columns structure, for example PK_EpocaRecuperacao.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first. GetTableSchema builds the schema only once, so repeated
    ''' calls do no further work.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily on first access, so the shared typed-column properties and
    ''' CreateQuery work even before any record has been constructed.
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
    ''' Guarded by IsSchemaInitialized, so the table description is built and registered only once.
    ''' The order of the Columns.Add calls below fixes each column's index in Schema.Columns, from
    ''' PK_EpocaRecuperacao at 0 to MaximoModulos at 13. The typed column properties read by that
    ''' position, so inserting or reordering a column here shifts them.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_EpocasRecuperacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns
            Dim colvarPkEpocaRecuperacao As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarPkEpocaRecuperacao.ColumnName = "PK_EpocaRecuperacao"
            colvarPkEpocaRecuperacao.DataType = DbType.Int32
            colvarPkEpocaRecuperacao.MaxLength = 0
            ' The key is marked as generated by the database, which is why Insert never assigns
            ' Pk_EpocaRecuperacao.
            colvarPkEpocaRecuperacao.AutoIncrement = True
            colvarPkEpocaRecuperacao.IsNullable = False
            colvarPkEpocaRecuperacao.IsPrimaryKey = True
            colvarPkEpocaRecuperacao.IsForeignKey = False
            colvarPkEpocaRecuperacao.IsReadOnly = False

            tblSchema.Columns.Add(colvarPkEpocaRecuperacao)

            ' Only the key column is non-nullable; FK_Escola and every later column allow null.
            ' FK_Escola is not flagged as a foreign key, so this schema declares no relation to
            ' another table.
            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False

            tblSchema.Columns.Add(colvarFkEscola)

            Dim colvarAno As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarAno.ColumnName = "Ano"
            colvarAno.DataType = DbType.Int32
            colvarAno.MaxLength = 0
            colvarAno.AutoIncrement = False
            colvarAno.IsNullable = True
            colvarAno.IsPrimaryKey = False
            colvarAno.IsForeignKey = False
            colvarAno.IsReadOnly = False

            tblSchema.Columns.Add(colvarAno)

            Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.AnsiString
            ' The declared lengths are 50 for AnoLectivo, CreatedBy and ModifiedBy, and 255 for
            ' NomeEpoca.
            colvarAnoLectivo.MaxLength = 50
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = True
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False

            tblSchema.Columns.Add(colvarAnoLectivo)

            Dim colvarNomeEpoca As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarNomeEpoca.ColumnName = "NomeEpoca"
            colvarNomeEpoca.DataType = DbType.AnsiString
            colvarNomeEpoca.MaxLength = 255
            colvarNomeEpoca.AutoIncrement = False
            colvarNomeEpoca.IsNullable = True
            colvarNomeEpoca.IsPrimaryKey = False
            colvarNomeEpoca.IsForeignKey = False
            colvarNomeEpoca.IsReadOnly = False

            tblSchema.Columns.Add(colvarNomeEpoca)

            Dim colvarActivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarActivo.ColumnName = "Activo"
            ' The brackets escape the Visual Basic keyword Boolean so that it names the DbType
            ' member.
            colvarActivo.DataType = DbType.[Boolean]
            colvarActivo.MaxLength = 0
            colvarActivo.AutoIncrement = False
            colvarActivo.IsNullable = True
            colvarActivo.IsPrimaryKey = False
            colvarActivo.IsForeignKey = False
            colvarActivo.IsReadOnly = False

            tblSchema.Columns.Add(colvarActivo)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            ' The getters read a null value in any DateTime column as midnight on 1900-01-01.
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False

            tblSchema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False

            tblSchema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False

            tblSchema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            tblSchema.Columns.Add(colvarModifiedBy)

            Dim colvarDataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDataInicio.ColumnName = "DataInicio"
            colvarDataInicio.DataType = DbType.DateTime
            colvarDataInicio.MaxLength = 0
            colvarDataInicio.AutoIncrement = False
            colvarDataInicio.IsNullable = True
            colvarDataInicio.IsPrimaryKey = False
            colvarDataInicio.IsForeignKey = False
            colvarDataInicio.IsReadOnly = False

            tblSchema.Columns.Add(colvarDataInicio)

            Dim colvarDataFim As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarDataFim.ColumnName = "DataFim"
            colvarDataFim.DataType = DbType.DateTime
            colvarDataFim.MaxLength = 0
            colvarDataFim.AutoIncrement = False
            colvarDataFim.IsNullable = True
            colvarDataFim.IsPrimaryKey = False
            colvarDataFim.IsForeignKey = False
            colvarDataFim.IsReadOnly = False

            tblSchema.Columns.Add(colvarDataFim)

            Dim colvarMaximoDisciplinas As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarMaximoDisciplinas.ColumnName = "MaximoDisciplinas"
            colvarMaximoDisciplinas.DataType = DbType.Int32
            colvarMaximoDisciplinas.MaxLength = 0
            colvarMaximoDisciplinas.AutoIncrement = False
            colvarMaximoDisciplinas.IsNullable = True
            colvarMaximoDisciplinas.IsPrimaryKey = False
            colvarMaximoDisciplinas.IsForeignKey = False
            colvarMaximoDisciplinas.IsReadOnly = False

            tblSchema.Columns.Add(colvarMaximoDisciplinas)

            Dim colvarMaximoModulos As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarMaximoModulos.ColumnName = "MaximoModulos"
            colvarMaximoModulos.DataType = DbType.Int32
            colvarMaximoModulos.MaxLength = 0
            colvarMaximoModulos.AutoIncrement = False
            colvarMaximoModulos.IsNullable = True
            colvarMaximoModulos.IsPrimaryKey = False
            colvarMaximoModulos.IsForeignKey = False
            colvarMaximoModulos.IsReadOnly = False

            tblSchema.Columns.Add(colvarMaximoModulos)

            ' BaseSchema is set before registration; the Schema property tests this field to
            ' decide whether a build is needed.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_EpocasRecuperacao", tblSchema)
        End If
    End Sub

    ''' <summary>
    ''' Reading Schema ensures the table description exists before the query is created.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    ''' <summary>
    ''' The key getter reads a plain Integer rather than a nullable one, matching the non-nullable
    ''' key column.
    ''' </summary>
    <XmlAttribute("Pk_EpocaRecuperacao")> _
    Public Property Pk_EpocaRecuperacao() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EpocaRecuperacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EpocaRecuperacao, value)
        End Set
    End Property


    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A null FK_Escola reads as 0, so here a stored 0 cannot be told apart from null;
            ' Fk_EscolaHasValue makes that distinction.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of XML serialization; only the value itself is written, as the
    ''' Fk_Escola attribute.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Setting False writes null. Setting True writes 0 only when the column is null and
            ' leaves any existing value alone: with FK_Escola at 7, True keeps 7; with null, the
            ' column becomes 0.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property


    <XmlAttribute("Ano")> _
    Public Property Ano() As Integer
        Get
            ' Same pattern as Fk_Escola: a null Ano reads as 0.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ano)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Ano, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property AnoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Ano) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' False writes null; True turns a null Ano into 0 and otherwise keeps the stored year.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ano)
            If Not value Then
                SetColumnValue(Columns.Ano, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.Ano, 0)
            End If
        End Set
    End Property


    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As String
        Get
            ' String columns have no HasValue flag; a null value is returned as Nothing.
            Return GetColumnValue(Of String)(Columns.AnoLectivo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property


    <XmlAttribute("NomeEpoca")> _
    Public Property NomeEpoca() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeEpoca)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeEpoca, value)
        End Set
    End Property


    <XmlAttribute("Activo")> _
    Public Property Activo() As Boolean
        Get
            ' A null Activo reads as False, the same as a stored False, and ActivoHasValue tells
            ' the two apart.
            Dim val As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            If Not val.HasValue Then
                Return False
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Activo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ActivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null column stores False, not True. Afterwards the property still
            ' reads False, but ActivoHasValue reads True.
            Dim val As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            If Not value Then
                SetColumnValue(Columns.Activo, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.Activo, False)
            End If
        End Set
    End Property


    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As DateTime
            ' A null CreatedOn reads as 1900-01-01, a date that can also be stored;
            ' CreatedOnHasValue separates the two cases.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not val.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = val.Value
            End If
            Return result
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
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And val Is Nothing Then
                ' Setting True on a null column stores 1900-01-01, so the getter's result does not
                ' change; only the HasValue flag does.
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
            Dim result As DateTime
            ' Same substitution as CreatedOn: a null ModifiedOn reads as 1900-01-01.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not val.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = val.Value
            End If
            Return result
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
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' False writes null; True fills a null ModifiedOn with 1900-01-01 and otherwise keeps
            ' the stored date.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And val Is Nothing Then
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


    <XmlAttribute("DataInicio")> _
    Public Property DataInicio() As DateTime?
        Get
            Dim result As DateTime?
            ' Although the property type is DateTime?, this getter never returns Nothing: a null
            ' column yields 1900-01-01. Use DataInicioHasValue to detect null.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio)
            If Not val.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = val.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime?)
            ' The setter passes Nothing through, so assigning Nothing also stores null, just as
            ' DataInicioHasValue = False does.
            SetColumnValue(Columns.DataInicio, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio)
            If Not value Then
                SetColumnValue(Columns.DataInicio, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.DataInicio, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    <XmlAttribute("DataFim")> _
    Public Property DataFim() As DateTime?
        Get
            Dim result As DateTime?
            ' Like DataInicio, a null DataFim comes back as 1900-01-01 rather than Nothing.
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim)
            If Not val.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = val.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime?)
            ' Assigning Nothing stores null in DataFim.
            SetColumnValue(Columns.DataFim, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataFimHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim)
            If Not value Then
                SetColumnValue(Columns.DataFim, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.DataFim, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    <XmlAttribute("MaximoDisciplinas")> _
    Public Property MaximoDisciplinas() As Integer
        Get
            ' A null MaximoDisciplinas reads as 0, the same as a stored limit of 0.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoDisciplinas)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.MaximoDisciplinas, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MaximoDisciplinasHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoDisciplinas) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' False writes null; True turns a null limit into 0 and otherwise keeps the stored
            ' one.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoDisciplinas)
            If Not value Then
                SetColumnValue(Columns.MaximoDisciplinas, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.MaximoDisciplinas, 0)
            End If
        End Set
    End Property


    <XmlAttribute("MaximoModulos")> _
    Public Property MaximoModulos() As Integer
        Get
            ' A null MaximoModulos reads as 0; MaximoModulosHasValue distinguishes the two cases.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoModulos)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.MaximoModulos, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MaximoModulosHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoModulos) Is Nothing Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.MaximoModulos)
            If Not value Then
                SetColumnValue(Columns.MaximoModulos, Nothing)
            ElseIf value And val Is Nothing Then
                SetColumnValue(Columns.MaximoModulos, 0)
            End If
        End Set
    End Property

#End Region

#Region "Methods"

#Region "Shared Insert Methods"
    ''' <summary>
    ''' Creates and saves one new row. Every argument is non-nullable, so each nullable column
    ''' receives a value and none can be written as null through this helper. The key is left for
    ''' the database to generate, and the DateTime arguments for DataInicio and DataFim widen to
    ''' DateTime?.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAno As Integer, ByVal varAnoLectivo As String, ByVal varNomeEpoca As String, ByVal varActivo As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDataInicio As DateTime, ByVal varDataFim As DateTime, ByVal varMaximoDisciplinas As Integer, ByVal varMaximoModulos As Integer)
        Dim item As New EpocasRecuperacao()

        item.Fk_Escola = varFk_Escola
        item.Ano = varAno
        item.AnoLectivo = varAnoLectivo
        item.NomeEpoca = varNomeEpoca
        item.Activo = varActivo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DataInicio = varDataInicio
        item.DataFim = varDataFim
        item.MaximoDisciplinas = varMaximoDisciplinas
        item.MaximoModulos = varMaximoModulos

        ' Inside an HTTP request, the record is saved under the web user's name; otherwise it is
        ' saved under the current thread principal's name.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Shared Update Methods"
    ''' <summary>
    ''' Overwrites all thirteen data columns of the row with the given key without reading the row
    ''' first. Every column must therefore be supplied, including CreatedOn and CreatedBy, or the
    ''' stored values are replaced.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EpocaRecuperacao As Integer, ByVal varFk_Escola As Integer, ByVal varAno As Integer, ByVal varAnoLectivo As String, ByVal varNomeEpoca As String, ByVal varActivo As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDataInicio As DateTime, ByVal varDataFim As DateTime, ByVal varMaximoDisciplinas As Integer, ByVal varMaximoModulos As Integer)
        Dim item As New EpocasRecuperacao()

        item.Pk_EpocaRecuperacao = varPk_EpocaRecuperacao
        item.Fk_Escola = varFk_Escola
        item.Ano = varAno
        item.AnoLectivo = varAnoLectivo
        item.NomeEpoca = varNomeEpoca
        item.Activo = varActivo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DataInicio = varDataInicio
        item.DataFim = varDataFim
        item.MaximoDisciplinas = varMaximoDisciplinas
        item.MaximoModulos = varMaximoModulos
        ' Clearing IsNew, which the constructor set through MarkNew, makes Save treat the record
        ' as an existing one and update the row keyed by Pk_EpocaRecuperacao instead of inserting
        ' a new row.
        item.IsNew = False

        ' Uses the same choice of user name as Insert: the web user when an HTTP context exists,
        ' otherwise the thread principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Each typed column property returns the column at the position fixed by the Add order in
    ''' GetTableSchema, and reading Schema builds the schema on first use.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EpocaRecuperacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NomeEpocaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ActivoColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DataInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property DataFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property MaximoDisciplinasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    ''' <summary>
    ''' Index 13 is the last column added in GetTableSchema, so these positions hold only while
    ''' MaximoModulos stays last.
    ''' </summary>
    Public Shared ReadOnly Property MaximoModulosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Holds the database column names that every property getter and setter uses as keys. Each
    ''' value must equal a ColumnName set in GetTableSchema.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer



        ''' <summary>
        ''' Field names follow the property spelling and values follow the database spelling. The
        ''' two differ only in case for the two key columns, Pk_EpocaRecuperacao and Fk_Escola.
        ''' </summary>
        Public Shared Pk_EpocaRecuperacao As String = "PK_EpocaRecuperacao"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Ano As String = "Ano"
        Public Shared AnoLectivo As String = "AnoLectivo"
        Public Shared NomeEpoca As String = "NomeEpoca"
        Public Shared Activo As String = "Activo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DataInicio As String = "DataInicio"
        Public Shared DataFim As String = "DataFim"
        Public Shared MaximoDisciplinas As String = "MaximoDisciplinas"
        Public Shared MaximoModulos As String = "MaximoModulos"

    End Structure

#End Region
End Class
End Namespace
