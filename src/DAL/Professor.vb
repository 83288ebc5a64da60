' Maps the P_Professor table to an ActiveRecord class and gives a collection type that filters
' loaded rows in memory. Each constructor first builds the table schema, or reuses it when
' IsSchemaInitialized is already true, and registers it with the "SubSonicProvider" data provider;
' only then does it set defaults, load data or mark the record new. Typed properties read and
' write row values by the column-name strings in the Columns structure. Nullable database columns
' appear as plain values with a fallback (False, 0 or 1900-01-01), and a companion HasValue
' property shows or sets real nullness. The shared Insert and Update methods fill every column and
' save under the current user's name.
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the Professor class.
''' </summary>
<Serializable()> _
Public Class ProfessorCollection
    Inherits ActiveList(Of Professor, ProfessorCollection)
    ''' <summary>
    ''' Creates an empty list; the items and the wheres criteria used by Filter come from the
    ''' ActiveList base.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>ProfessorCollection</returns>
    Public Function Filter() As ProfessorCollection
        ' Walks from the end because Remove shifts later items down: with Count 3, removing index
        ' 2 leaves indexes 1 and 0 still pointing at unvisited items. A forward walk would skip
        ' the item that slides into the removed slot.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Professor = Me(i)
            ' Criteria are combined as AND: the item is kept only if no criterion reports a
            ' mismatch, and the first mismatch removes it.
            For Each w As Where In Me.wheres
                Dim isMismatch As Boolean = False
                ' The property is found by name, ignoring case, so "PK_Professor" finds
                ' Pk_Professor. A name that matches no property finds nothing, and that
                ' criterion is ignored rather than failing the item.
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' A property that is missing or write-only never sets isMismatch, so that
                ' criterion counts as satisfied.
                If pi IsNot Nothing AndAlso pi.CanRead Then
                    Dim propVal As Object = pi.GetValue(item, Nothing)
                    ' Only Comparison.Equals is tested; any other comparison leaves isMismatch
                    ' False and keeps the item.
                    Select Case w.Comparison
                    'Add additional comparison cases here as required.
                        Case Comparison.Equals
                            ' Object.Equals compares the boxed values by type as well as value, so
                            ' a boxed Integer 5 does not equal a boxed Long 5. Nullable columns
                            ' are read through their non-null properties: a criterion of Nothing
                            ' on Fk_Escola meets a boxed 0 for a null column and removes the item.
                            If Not Object.Equals(propVal, w.ParameterValue) Then
                                isMismatch = True
                            End If
                    End Select
                End If
                If isMismatch Then
                    Me.Remove(item)
                    ' Leaves only the criteria loop; the outer loop goes on with the next lower
                    ' index.
                    Exit For
                End If
            Next
        Next
        ' The same instance is returned after being changed in place, so the caller's original
        ' list has also lost the filtered items.
        Return Me
    End Function

End Class
''' <summary>
''' This is an ActiveRecord class which wraps the P_Professor table.
''' </summary>
<Serializable()> _
Public Class Professor
    Inherits ActiveRecord(Of Professor)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds or reuses the schema, applies SetDefaults, then marks the record new so that a later
    ''' Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults: True applies
    ''' ForceDefaults, and False leaves the columns unset before marking the record new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wraps the base SetDefaults so that the constructors share one call point.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID; the record is not marked new here.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by a single column, for example New Professor(Columns.Email, value); columnName should
    ''' be one of the names in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Despite its name, this only makes sure the table schema exists; each constructor calls it
    ''' first.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily when BaseSchema is still Nothing. CreateQuery and every typed
    ''' column property go through here, so they work before any instance has been created.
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
    ''' The order of the Add calls fixes each column's index, and the typed column properties depend
    ''' on it: PK_Professor is 0 and NumeroIdentificacao is 13. Reordering or inserting a column
    ''' here shifts those indexes.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("P_Professor", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The column is spelled "PK_Professor" while the property is Pk_Professor; Filter's
            ' case-insensitive lookup and Columns.Pk_Professor both connect the two spellings.
            colvarPkProfessor.ColumnName = "PK_Professor"
            colvarPkProfessor.DataType = DbType.Int32
            colvarPkProfessor.MaxLength = 0
            ' The key is AutoIncrement and not nullable, so the database assigns it on insert and
            ' Insert never sets it.
            colvarPkProfessor.AutoIncrement = True
            colvarPkProfessor.IsNullable = False
            colvarPkProfessor.IsPrimaryKey = True
            colvarPkProfessor.IsForeignKey = False
            colvarPkProfessor.IsReadOnly = False
            schema.Columns.Add(colvarPkProfessor)

            Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNome.ColumnName = "Nome"
            ' AnsiString maps to a non-Unicode string type; 255 is the declared limit for Nome.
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

            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' FK_Escola has IsForeignKey False, so the schema records no relation for it even
            ' though it holds a key value.
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schema.Columns.Add(colvarFkEscola)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            ' The default is a SQL Server expression text, kept as given and not turned into a
            ' .NET date.
            colvarCreatedOn.DefaultSetting = "(getdate())"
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
            ' Same database default as CreatedOn; nothing in this class refreshes ModifiedOn on
            ' update, and Update writes whatever value the caller passes.
            colvarModifiedOn.DefaultSetting = "(getdate())"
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

            Dim colvarProfessorExterno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarProfessorExterno.ColumnName = "ProfessorExterno"
            colvarProfessorExterno.DataType = DbType.Boolean
            colvarProfessorExterno.MaxLength = 0
            colvarProfessorExterno.AutoIncrement = False
            colvarProfessorExterno.IsNullable = True
            colvarProfessorExterno.IsPrimaryKey = False
            colvarProfessorExterno.IsForeignKey = False
            colvarProfessorExterno.IsReadOnly = False
            schema.Columns.Add(colvarProfessorExterno)

            Dim colvarNumeroIdentificacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumeroIdentificacao.ColumnName = "NumeroIdentificacao"
            colvarNumeroIdentificacao.DataType = DbType.AnsiString
            colvarNumeroIdentificacao.MaxLength = 100
            colvarNumeroIdentificacao.AutoIncrement = False
            colvarNumeroIdentificacao.IsNullable = True
            colvarNumeroIdentificacao.IsPrimaryKey = False
            colvarNumeroIdentificacao.IsForeignKey = False
            colvarNumeroIdentificacao.IsReadOnly = False
            schema.Columns.Add(colvarNumeroIdentificacao)

            ' BaseSchema is set before the schema is registered, so later Schema reads return this
            ' instance rather than building it again.
            BaseSchema = schema
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("P_Professor", schema)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        ' Returns a query bound to this table's schema; reading Schema builds it first when
        ' needed.
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    ''' <summary>
    ''' XmlAttribute serializes each value as an attribute; the HasValue companions are marked
    ''' XmlIgnore, so nullness itself is not serialized.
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

    <XmlAttribute("Apagado")> _
    Public Property Apagado() As Boolean
        Get
            ' A null Apagado reads as False, so the getter alone cannot tell null from False;
            ' ApagadoHasValue makes that distinction.
            Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado)
            If Not result.HasValue Then
                Return False
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Apagado, value)
        End Set
    End Property
    ''' <summary>
    ''' The getter reports whether Apagado is non-null. In the setter, False clears the column to
    ''' null. True fills False only when the column is null: null becomes False, while an existing
    ''' True stays True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ApagadoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado).HasValue = False Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim currentColumnValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Apagado)
            If Not value Then
                SetColumnValue(Columns.Apagado, Nothing)
            ElseIf value And Not currentColumnValue.HasValue Then
                SetColumnValue(Columns.Apagado, False)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A null FK_Escola reads as 0, and Filter, Insert and Update all see it as 0.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue = False Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Same rule as ApagadoHasValue: False stores null, and True stores 0 only when the
            ' column is currently null.
            Dim currentColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not currentColumnValue.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not result.HasValue Then
                ' A null CreatedOn reads as 1 January 1900 instead of throwing, so callers cannot
                ' tell that date from a null without CreatedOnHasValue.
                Return New DateTime(1900, 1, 1)
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue = False Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim currentColumnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not currentColumnValue.HasValue Then
                ' Uses the same 1900-01-01 fallback as the getter, so setting HasValue True on a
                ' null column and then reading gives the same date as before.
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
            Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not result.HasValue Then
                ' Same 1900-01-01 fallback as CreatedOn.
                Return New DateTime(1900, 1, 1)
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue = False Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim currentColumnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not currentColumnValue.HasValue Then
                ' Stores the 1900-01-01 fallback only when ModifiedOn was null; an existing date
                ' is kept.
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

    <XmlAttribute("Telefone")> _
    Public Property Telefone() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telefone)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telefone, value)
        End Set
    End Property

    <XmlAttribute("ProfessorExterno")> _
    Public Property ProfessorExterno() As Boolean
        Get
            Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExterno)
            If Not result.HasValue Then
                ' A null ProfessorExterno reads as False; ProfessorExternoHasValue separates that
                ' from a stored False.
                Return False
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.ProfessorExterno, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ProfessorExternoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExterno).HasValue = False Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Same rule as the other HasValue setters: False stores null, and True writes False
            ' only over a null.
            Dim currentColumnValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ProfessorExterno)
            If Not value Then
                SetColumnValue(Columns.ProfessorExterno, Nothing)
            ElseIf value And Not currentColumnValue.HasValue Then
                SetColumnValue(Columns.ProfessorExterno, False)
            End If
        End Set
    End Property

    <XmlAttribute("NumeroIdentificacao")> _
    Public Property NumeroIdentificacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumeroIdentificacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NumeroIdentificacao, value)
        End Set
    End Property

#End Region

#Region "Relationships & Collectioning"
    Public Function LinhaMatriculaRegistoAvaliacaoRecords() As LinhaMatriculaRegistoAvaliacaoCollection
        ' Runs a new query on every call, loading the rows whose Fk_Professor equals this record's
        ' key; an unsaved record uses its current Pk_Professor value.
        Return New LinhaMatriculaRegistoAvaliacaoCollection().Where(LinhaMatriculaRegistoAvaliacao.Columns.Fk_Professor, Pk_Professor).Load
    End Function

    Public Function ProfessorTurnoRecords() As ProfessorTurnoCollection
        ' Same pattern as above for ProfessorTurno rows; the results are not cached on this
        ' record.
        Return New ProfessorTurnoCollection().Where(ProfessorTurno.Columns.Fk_Professor, Pk_Professor).Load
    End Function

#End Region

#Region "Insert Overload"
    ''' <summary>
    ''' Builds a new record, assigns every column except the auto-increment key, and saves it. The
    ''' nullable Boolean, Integer and DateTime columns always receive a value here, so a row
    ''' inserted this way never has them null: Fk_Escola 0 stores 0, not null.
    ''' </summary>
    Public Shared Sub Insert(ByVal varNome As String, ByVal varNomeReduzido As String, ByVal varNumeroContribuinte As String, ByVal varEmail As String, ByVal varApagado As Boolean, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varTelefone As String, ByVal varProfessorExterno As Boolean, ByVal varNumeroIdentificacao As String)
        Dim item As New Professor()


        item.Nome = varNome

        item.NomeReduzido = varNomeReduzido

        item.NumeroContribuinte = varNumeroContribuinte

        item.Email = varEmail

        item.Apagado = varApagado

        item.Fk_Escola = varFk_Escola

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Telefone = varTelefone

        item.ProfessorExterno = varProfessorExterno

        item.NumeroIdentificacao = varNumeroIdentificacao

        ' Inside a web request the saving user is taken from HttpContext; outside one, the current
        ' thread principal's identity name is used.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Update Overload"
    ''' <summary>
    ''' Writes a row without loading it first. Every column is overwritten with the given arguments,
    ''' including CreatedOn and CreatedBy, so callers must pass the existing values to keep them.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_Professor As Integer, ByVal varNome As String, ByVal varNomeReduzido As String, ByVal varNumeroContribuinte As String, ByVal varEmail As String, ByVal varApagado As Boolean, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varTelefone As String, ByVal varProfessorExterno As Boolean, ByVal varNumeroIdentificacao As String)
        Dim item As New Professor()

        item.Pk_Professor = varPk_Professor

        item.Nome = varNome

        item.NomeReduzido = varNomeReduzido

        item.NumeroContribuinte = varNumeroContribuinte

        item.Email = varEmail

        item.Apagado = varApagado

        item.Fk_Escola = varFk_Escola

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Telefone = varTelefone

        item.ProfessorExterno = varProfessorExterno

        item.NumeroIdentificacao = varNumeroIdentificacao

        ' Without this, the parameterless constructor's MarkNew would make Save insert a new row
        ' instead of updating the row with varPk_Professor.
        item.IsNew = False

        ' The user name is chosen the same way as in Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"
    Public Shared ReadOnly Property Pk_ProfessorColumn() As TableSchema.TableColumn
        Get
            ' Index 0 matches the first Add in GetTableSchema; each property below relies on the
            ' same order.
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

    Public Shared ReadOnly Property ApagadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            ' Index 6 is FK_Escola; if a column is added earlier in GetTableSchema, this and every
            ' later index must shift with it.
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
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

    Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property ProfessorExternoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroIdentificacaoColumn() As TableSchema.TableColumn
        Get
            ' Index 13 is the last column added, NumeroIdentificacao.
            Return Schema.Columns(13)
        End Get
    End Property

#End Region

#Region "Update PK Collections"
    ''' <summary>
    ''' Has an empty body; no related collection keys are updated here.
    ''' </summary>
    Public Sub SetPKValues()
    End Sub
#End Region

#Region "Deep Save"
    ''' <summary>
    ''' Calls only the base Save with no user name; it does not save the related records returned by
    ''' the relationship methods.
    ''' </summary>
    Public Sub DeepSave()
        MyBase.Save()
    End Sub
#End Region

#Region "Table Columns Struct"
    ''' <summary>
    ''' Holds the column-name strings used by the typed properties, by LoadByParam callers and by
    ''' Where clauses. Each value must match the name given in GetTableSchema, such as "FK_Escola"
    ''' for the Fk_Escola field.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        Public Shared Pk_Professor As String = "PK_Professor"
        Public Shared Nome As String = "Nome"
        Public Shared NomeReduzido As String = "NomeReduzido"
        Public Shared NumeroContribuinte As String = "NumeroContribuinte"
        Public Shared Email As String = "Email"
        Public Shared Apagado As String = "Apagado"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Telefone As String = "Telefone"
        Public Shared ProfessorExterno As String = "ProfessorExterno"
        Public Shared NumeroIdentificacao As String = "NumeroIdentificacao"
    End Structure

#End Region

End Class
End Namespace
