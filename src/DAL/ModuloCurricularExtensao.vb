' Maps the C_ModuloCurricularExtensao table to SubSonic ActiveRecord objects and to a matching
' list type. The table schema is built only while IsSchemaInitialized is false, kept in BaseSchema
' and registered with the SubSonicProvider. The constructors, the Schema property, CreateQuery and
' the typed column properties all go through that schema. Each record property reads and writes
' one named column through GetColumnValue and SetColumnValue, and each nullable column is exposed
' as a plain value plus a HasValue flag. The shared Insert and Update helpers fill a fresh record
' and save it under the web user's name when an HTTP context exists, and otherwise under the
' thread principal's name.
Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' A strongly-typed collection of ModuloCurricularExtensao instances.
''' </summary>
<Serializable()> _
Public Class ModuloCurricularExtensaoCollection
    Inherits ActiveList(Of ModuloCurricularExtensao, ModuloCurricularExtensaoCollection)

#Region "Collection Filters"
    ''' <summary>
    ''' Removes in place each item whose property fails an Equals where clause stored on the list,
    ''' and returns the same instance so the call can be chained.
    ''' </summary>
    Public Function Filter() As ModuloCurricularExtensaoCollection
        ' Iterates from the end so that Remove does not shift the items still waiting to be
        ' checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ModuloCurricularExtensao = Me(i)
            For Each where As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                ' The lookup ignores case, so a clause on the column name "FK_Escola" finds the
                ' property Fk_Escola.
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' The shared Object.Equals treats two Nothing values as equal and a
                            ' Nothing against a value as unequal, without calling a method on a
                            ' null. It also compares types, so a boxed Integer 5 against a boxed
                            ' Long 5 counts as unequal and removes the item.
                            If Not Object.Equals(value, where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' The item is already gone, so the remaining clauses for it are skipped.
                    Exit For
                End If
            Next
        Next

        Return Me
    End Function

#End Region

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_ModuloCurricularExtensao table.
''' </summary>
<Serializable()> _
Public Class ModuloCurricularExtensao
    Inherits ActiveRecord(Of ModuloCurricularExtensao)

#Region "Default Settings"
    ''' <summary>
    ''' Creates a blank record: it loads the schema, applies SetDefaults and then marks the record
    ''' new, so a later Save treats it as a new row.
    ''' </summary>
    Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Skips SetDefaults. When useDatabaseDefaults is True, ForceDefaults is applied instead; when
    ''' it is False, the columns are left unset before the record is marked new.
    ''' </summary>
    Sub New(useDatabaseDefaults As Boolean)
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
    ''' Loads the existing row whose primary key equals keyID. Defaults are set before the load
    ''' runs.
    ''' </summary>
    Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any column name and value, for example New
    ''' ModuloCurricularExtensao(Columns.Fk_Escola, 3), using the name strings from the Columns
    ''' structure.
    ''' </summary>
    Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called first by every constructor and by Schema, so that the column metadata exists before
    ''' any value is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessors"
    ''' <summary>
    ''' Builds the schema lazily when BaseSchema is still Nothing, so shared callers such as
    ''' CreateQuery and the typed column properties work before any instance is created.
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
    ''' Adds the columns in a fixed order, and the typed column properties index into that order:
    ''' Columns(0) is the key and Columns(10) is DeletedBy. Inserting or reordering a column here
    ''' shifts every one of those indexes.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("C_ModuloCurricularExtensao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'load up the columns
            Dim colvarPkModuloCurricularExtensao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkModuloCurricularExtensao.ColumnName = "PK_ModuloCurricularExtensao"
            colvarPkModuloCurricularExtensao.DataType = DbType.Int32
            colvarPkModuloCurricularExtensao.MaxLength = 0
            colvarPkModuloCurricularExtensao.AutoIncrement = True
            colvarPkModuloCurricularExtensao.IsNullable = False
            colvarPkModuloCurricularExtensao.IsPrimaryKey = True
            colvarPkModuloCurricularExtensao.IsForeignKey = False
            colvarPkModuloCurricularExtensao.IsReadOnly = False
            schema.Columns.Add(colvarPkModuloCurricularExtensao)

            ' The FK_ columns are described as nullable Int32 values and are not flagged as
            ' foreign keys in this schema.
            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schema.Columns.Add(colvarFkEscola)

            Dim colvarFkDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkDisciplina.ColumnName = "FK_Disciplina"
            colvarFkDisciplina.DataType = DbType.Int32
            colvarFkDisciplina.MaxLength = 0
            colvarFkDisciplina.AutoIncrement = False
            colvarFkDisciplina.IsNullable = True
            colvarFkDisciplina.IsPrimaryKey = False
            colvarFkDisciplina.IsForeignKey = False
            colvarFkDisciplina.IsReadOnly = False
            schema.Columns.Add(colvarFkDisciplina)

            Dim colvarFkModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkModulo.ColumnName = "FK_Modulo"
            colvarFkModulo.DataType = DbType.Int32
            colvarFkModulo.MaxLength = 0
            colvarFkModulo.AutoIncrement = False
            colvarFkModulo.IsNullable = True
            colvarFkModulo.IsPrimaryKey = False
            colvarFkModulo.IsForeignKey = False
            colvarFkModulo.IsReadOnly = False
            schema.Columns.Add(colvarFkModulo)

            Dim colvarAnoLetivoInicial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAnoLetivoInicial.ColumnName = "AnoLetivoInicial"
            colvarAnoLetivoInicial.DataType = DbType.Int32
            colvarAnoLetivoInicial.MaxLength = 0
            colvarAnoLetivoInicial.AutoIncrement = False
            colvarAnoLetivoInicial.IsNullable = True
            colvarAnoLetivoInicial.IsPrimaryKey = False
            colvarAnoLetivoInicial.IsForeignKey = False
            colvarAnoLetivoInicial.IsReadOnly = False
            schema.Columns.Add(colvarAnoLetivoInicial)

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

            ' The string audit columns are AnsiString values limited to 250 characters, and each
            ' of the three By columns uses the same definition.
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schema.Columns.Add(colvarDeletedBy)

            ' BaseSchema is set here, so from now on the Nothing check in Schema succeeds without
            ' rebuilding the schema.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ModuloCurricularExtensao", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query bound to this table's schema, and builds the schema first when needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key column is non-nullable, so it is read directly as an Integer with no NULL
    ''' substitute.
    ''' </summary>
    <XmlAttribute("Pk_ModuloCurricularExtensao")> _
    Public Property Pk_ModuloCurricularExtensao As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ModuloCurricularExtensao)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_ModuloCurricularExtensao, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL column reads as 0, so NULL and a stored 0 look the same here; use Fk_EscolaHasValue
    ''' to tell them apart. The setter always stores its argument, so assigning 0 writes 0, not
    ''' NULL.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola As Integer
        Get
            Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    ''' <summary>
    ''' Returns True when the column is not NULL. Setting it to False writes Nothing, which makes
    ''' the column NULL. Setting it to True on a NULL column writes 0, and on a column that already
    ''' has a value it changes nothing.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If [GetColumnValue](Of Integer?)(Columns.Fk_Escola).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As Integer? = [GetColumnValue](Of Integer?)(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Follows the same NULL-reads-as-0 rule as Fk_Escola; Fk_DisciplinaHasValue tells the two
    ''' cases apart.
    ''' </summary>
    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina As Integer
        Get
            Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting this to False stores NULL, and setting it to True on a NULL column stores 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue() As Boolean
        Get
            If [GetColumnValue](Of Integer?)(Columns.Fk_Disciplina).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As Integer? = [GetColumnValue](Of Integer?)(Columns.Fk_Disciplina)
            If Not value Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.Fk_Disciplina, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL FK_Modulo reads as 0, and Fk_ModuloHasValue separates NULL from a real 0.
    ''' </summary>
    <XmlAttribute("Fk_Modulo")> _
    Public Property Fk_Modulo As Integer
        Get
            Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Modulo)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Fk_Modulo, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_ModuloHasValue() As Boolean
        Get
            If [GetColumnValue](Of Integer?)(Columns.Fk_Modulo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As Integer? = [GetColumnValue](Of Integer?)(Columns.Fk_Modulo)
            If Not value Then
                SetColumnValue(Columns.Fk_Modulo, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.Fk_Modulo, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL AnoLetivoInicial reads as 0 rather than raising an error, so 0 means either NULL or a
    ''' stored 0.
    ''' </summary>
    <XmlAttribute("AnoLetivoInicial")> _
    Public Property AnoLetivoInicial As Integer
        Get
            Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLetivoInicial)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.AnoLetivoInicial, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting this to True on a NULL column stores 0, which the getter above then returns as a
    ''' real value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AnoLetivoInicialHasValue() As Boolean
        Get
            If [GetColumnValue](Of Integer?)(Columns.AnoLetivoInicial).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As Integer? = [GetColumnValue](Of Integer?)(Columns.AnoLetivoInicial)
            If Not value Then
                SetColumnValue(Columns.AnoLetivoInicial, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.AnoLetivoInicial, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A NULL CreatedOn reads as the sentinel 1 January 1900, written as #1/1/1900# in
    ''' month/day/year form. The setter stores any date it is given, including that sentinel.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not result.HasValue Then
                Return #1/1/1900#
            Else
                Return result.Value
            End If
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting this to True on a NULL column stores 1 January 1900, so the getter then returns the
    ''' same date as before, but CreatedOnHasValue now reports True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If [GetColumnValue](Of DateTime?)(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As DateTime? = [GetColumnValue](Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.CreatedOn, #1/1/1900#)
            End If
        End Set
    End Property


    ''' <summary>
    ''' This string column is passed through with no substitute for NULL, unlike the integer and
    ''' date properties.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL ModifiedOn reads as 1 January 1900, and ModifiedOnHasValue distinguishes NULL from a
    ''' stored date.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not result.HasValue Then
                Return #1/1/1900#
            Else
                Return result.Value
            End If
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting this to False clears ModifiedOn to NULL, and setting it to True on a NULL column
    ''' stores 1 January 1900.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If [GetColumnValue](Of DateTime?)(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As DateTime? = [GetColumnValue](Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.ModifiedOn, #1/1/1900#)
            End If
        End Set
    End Property


    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL DeletedOn reads as 1 January 1900, so test DeletedOnHasValue rather than comparing
    ''' against that date.
    ''' </summary>
    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn As DateTime
        Get
            Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
            If Not result.HasValue Then
                Return #1/1/1900#
            Else
                Return result.Value
            End If
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting this to True on a NULL column writes 1 January 1900; setting it to False writes
    ''' NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If [GetColumnValue](Of DateTime?)(Columns.DeletedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim result As DateTime? = [GetColumnValue](Of DateTime?)(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not result.HasValue Then
                SetColumnValue(Columns.DeletedOn, #1/1/1900#)
            End If
        End Set
    End Property


    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set(value As String)
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property


#End Region


#Region "Helpers"
    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(varFk_Escola As Integer, varFk_Disciplina As Integer, varFk_Modulo As Integer, varAnoLetivoInicial As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' Uses the parameterless constructor, so defaults are applied and the record is marked
        ' new. Every integer and date argument goes through a setter that stores it as given, so
        ' these columns are never NULL in the saved row; for example, Fk_Escola 0 is saved as 0.
        Dim item As New ModuloCurricularExtensao()
        item.Fk_Escola = varFk_Escola
        item.Fk_Disciplina = varFk_Disciplina
        item.Fk_Modulo = varFk_Modulo
        item.AnoLetivoInicial = varAnoLetivoInicial
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' HttpContext.Current is set only inside a web request; outside one, the name comes from
        ' the principal on the current thread.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(varPk_ModuloCurricularExtensao As Integer, varFk_Escola As Integer, varFk_Disciplina As Integer, varFk_Modulo As Integer, varAnoLetivoInicial As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' Builds a detached record without loading the existing row. The key and all ten other
        ' properties are assigned from the arguments.
        Dim item As New ModuloCurricularExtensao()
        item.Pk_ModuloCurricularExtensao = varPk_ModuloCurricularExtensao
        item.Fk_Escola = varFk_Escola
        item.Fk_Disciplina = varFk_Disciplina
        item.Fk_Modulo = varFk_Modulo
        item.AnoLetivoInicial = varAnoLetivoInicial
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' Marking the record not new makes Save treat it as an existing row, identified by the
        ' Pk_ModuloCurricularExtensao value set above.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region


#Region "Typed Columns"
    ''' <summary>
    ''' Each typed column property reads the schema by position, so these indexes must follow the
    ''' order of the columns added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ModuloCurricularExtensaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLetivoInicialColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
#End Region


#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names that the properties pass to GetColumnValue and
    ''' SetColumnValue, and that can be given as columnName to the (columnName, columnValue)
    ''' constructor. Each string matches a name in GetTableSchema; for example, Fk_Escola holds
    ''' "FK_Escola".
    ''' </summary>
    Public Structure Columns

        Public x As Integer
        Public Shared Pk_ModuloCurricularExtensao As String = "PK_ModuloCurricularExtensao"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Fk_Disciplina As String = "FK_Disciplina"
        Public Shared Fk_Modulo As String = "FK_Modulo"
        Public Shared AnoLetivoInicial As String = "AnoLetivoInicial"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"

    End Structure
#End Region

End Class
End Namespace
