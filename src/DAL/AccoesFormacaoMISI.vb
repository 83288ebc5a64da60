' Maps the D_AccoesFormacaoMISI table onto a SubSonic ActiveRecord class and a matching ActiveList
' collection. The record's column schema is built once and stored in BaseSchema. It is also
' registered with the SubSonicProvider. Every constructor, CreateQuery and the typed column
' accessors reach it through SetSQLProps or Schema. The typed properties read and write values by
' the database names in the Columns structure and turn nulls into fixed defaults; paired HasValue
' properties let callers see or set a real null. Shared Insert and Update build a record from
' arguments and save it under the current user's name, while the collection's Filter prunes
' already loaded items in memory.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL

''' <summary>
''' Strongly-typed collection for the AccoesFormacaoMISI class.
''' </summary>
<Serializable()> _
Partial Public Class AccoesFormacaoMISICollection
    Inherits ActiveList(Of AccoesFormacaoMISI, AccoesFormacaoMISICollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes in place each item that fails a Comparison.Equals condition in wheres, and returns
    ''' the same list rather than a copy. Other comparison kinds are not evaluated, so they never
    ''' remove anything. Example: with the single condition Tipo = "A", items whose Tipo is "B" or
    ''' Nothing are removed and items holding "A" stay.
    ''' </summary>
    Public Function Filter() As AccoesFormacaoMISICollection
        ' Walking from the last index down means a removal only shifts items that were already
        ' tested, so no item is skipped.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As AccoesFormacaoMISI = Me(i)
            For Each whereTest As Where In wheres
                Dim shouldDelete As Boolean = False
                ' ColumnName must name a public property, ignoring case, so "Fk_Escola" and the
                ' database name "FK_Escola" from Columns both match.
                Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereTest.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If propInfo.CanRead Then
                    Dim testValue As Object = propInfo.GetValue(item, Nothing)
                    Select Case whereTest.Comparison
                        Case Comparison.Equals
                            ' Object.Equals copes with a Nothing property value, but a boxed
                            ' Integer 5 does not equal a boxed Long 5, so the parameter must have
                            ' the property's exact type. Null columns read through the typed
                            ' getters, so the condition FK_Escola = 0 also keeps rows whose
                            ' FK_Escola is null.
                            If Not Object.Equals(testValue, whereTest.ParameterValue) Then
                                shouldDelete = True
                            End If
                    End Select
                End If

                If shouldDelete Then
                    ' One failed condition is enough; Exit For stops testing the remaining
                    ' conditions against an item that is already gone.
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_AccoesFormacaoMISI table.
''' </summary>
<Serializable()> _
Partial Public Class AccoesFormacaoMISI
    Inherits ActiveRecord(Of AccoesFormacaoMISI)
#Region ".ctors and Default Settings"


    ''' <summary>
    ''' Blank record: the schema is ensured, SetDefaults runs, and MarkNew makes a later Save insert
    ''' a new row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' With False no defaults are applied at all; with True ForceDefaults runs in place of
    ''' SetDefaults. Either way the record is marked new.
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
    ''' Defaults are applied before LoadByKey, so the loaded column values overwrite them.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' columnName is a database column name, such as Columns.Fk_Escola. Defaults are set first and
    ''' are then overwritten by whatever LoadByParam loads.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, so the schema exists before any column value is read or
    ''' set.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so shared members such as CreateQuery and the column
    ''' accessors work before any instance has been created.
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
    ''' The IsSchemaInitialized guard means the column list is built and registered only once,
    ''' however many records are created.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_AccoesFormacaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkAccaoformacaomisi As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkAccaoformacaomisi.ColumnName = "PK_AccaoFormacaoMISI"
            colvarPkAccaoformacaomisi.DataType = DbType.Int32
            colvarPkAccaoformacaomisi.MaxLength = 0
            ' Identity key: the database assigns it on insert, which is why Insert never sets
            ' Pk_AccaoFormacaoMISI.
            colvarPkAccaoformacaomisi.AutoIncrement = True
            colvarPkAccaoformacaomisi.IsNullable = False
            colvarPkAccaoformacaomisi.IsPrimaryKey = True
            colvarPkAccaoformacaomisi.IsForeignKey = False
            colvarPkAccaoformacaomisi.IsReadOnly = False

            schema.Columns.Add(colvarPkAccaoformacaomisi)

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

            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.AnsiString
            ' MaxLength is set only on the string columns (50 or 255); the numeric, date and
            ' Boolean columns use 0.
            colvarTipo.MaxLength = 50
            colvarTipo.AutoIncrement = False
            colvarTipo.IsNullable = True
            colvarTipo.IsPrimaryKey = False
            colvarTipo.IsForeignKey = False
            colvarTipo.IsReadOnly = False

            schema.Columns.Add(colvarTipo)

            Dim colvarDataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataInicio.ColumnName = "DataInicio"
            colvarDataInicio.DataType = DbType.DateTime
            colvarDataInicio.MaxLength = 0
            colvarDataInicio.AutoIncrement = False
            colvarDataInicio.IsNullable = True
            colvarDataInicio.IsPrimaryKey = False
            colvarDataInicio.IsForeignKey = False
            colvarDataInicio.IsReadOnly = False

            schema.Columns.Add(colvarDataInicio)

            Dim colvarDataFim As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataFim.ColumnName = "DataFim"
            colvarDataFim.DataType = DbType.DateTime
            colvarDataFim.MaxLength = 0
            colvarDataFim.AutoIncrement = False
            colvarDataFim.IsNullable = True
            colvarDataFim.IsPrimaryKey = False
            colvarDataFim.IsForeignKey = False
            colvarDataFim.IsReadOnly = False

            schema.Columns.Add(colvarDataFim)

            Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            colvarDesignacao.MaxLength = 255
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False

            schema.Columns.Add(colvarDesignacao)

            Dim colvarEntidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEntidade.ColumnName = "Entidade"
            colvarEntidade.DataType = DbType.AnsiString
            colvarEntidade.MaxLength = 255
            colvarEntidade.AutoIncrement = False
            colvarEntidade.IsNullable = True
            colvarEntidade.IsPrimaryKey = False
            colvarEntidade.IsForeignKey = False
            colvarEntidade.IsReadOnly = False

            schema.Columns.Add(colvarEntidade)

            Dim colvarDuracao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDuracao.ColumnName = "Duracao"
            colvarDuracao.DataType = DbType.Int32
            colvarDuracao.MaxLength = 0
            colvarDuracao.AutoIncrement = False
            colvarDuracao.IsNullable = True
            colvarDuracao.IsPrimaryKey = False
            colvarDuracao.IsForeignKey = False
            colvarDuracao.IsReadOnly = False

            schema.Columns.Add(colvarDuracao)

            Dim colvarObjectivos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarObjectivos.ColumnName = "Objectivos"
            colvarObjectivos.DataType = DbType.AnsiString
            colvarObjectivos.MaxLength = 255
            colvarObjectivos.AutoIncrement = False
            colvarObjectivos.IsNullable = True
            colvarObjectivos.IsPrimaryKey = False
            colvarObjectivos.IsForeignKey = False
            colvarObjectivos.IsReadOnly = False

            schema.Columns.Add(colvarObjectivos)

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

            Dim colvarAccaoRealizada As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAccaoRealizada.ColumnName = "AccaoRealizada"
            colvarAccaoRealizada.DataType = DbType.Boolean
            colvarAccaoRealizada.MaxLength = 0
            colvarAccaoRealizada.AutoIncrement = False
            colvarAccaoRealizada.IsNullable = True
            colvarAccaoRealizada.IsPrimaryKey = False
            colvarAccaoRealizada.IsForeignKey = False
            colvarAccaoRealizada.IsReadOnly = False

            schema.Columns.Add(colvarAccaoRealizada)

            ' BaseSchema is assigned before registration, and from then on Schema returns it
            ' without rebuilding.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_AccoesFormacaoMISI", schema)
        End If
    End Sub

    ''' <summary>
    ''' Goes through Schema rather than BaseSchema, so the query never starts with an unbuilt
    ''' schema.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' No null handling, because the schema declares this column not nullable.
    ''' </summary>
    <XmlAttribute("Pk_AccaoFormacaoMISI")> _
    Public Property Pk_AccaoFormacaoMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_AccaoFormacaoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_AccaoFormacaoMISI, value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 0, which cannot be told apart from a stored 0; use Fk_EscolaHasValue
    ''' for that. The setter always stores a real value and never null.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' The getter is True whenever the column holds any value, 0 included. Setting False writes
    ''' null. Setting True on a null column writes 0, and setting True on a column that already
    ''' holds a value, say 7, leaves the 7 unchanged.
    ''' </summary>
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
            Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Strings pass straight through, so a null column reads as Nothing and assigning Nothing
    ''' writes null.
    ''' </summary>
    <XmlAttribute("Tipo")> _
    Public Property Tipo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Tipo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Tipo, value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as 1 January 1900. Writing that date back through the setter stores it
    ''' as a real date rather than restoring null.
    ''' </summary>
    <XmlAttribute("DataInicio")> _
    Public Property DataInicio() As DateTime
        Get
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio)
            If Not columnValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataInicio, value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as Fk_EscolaHasValue; setting True on a null column stores the placeholder 1
    ''' January 1900.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataInicio)
            If Not value Then
                SetColumnValue(Columns.DataInicio, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.DataInicio, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 1 January 1900, as with DataInicio; use DataFimHasValue to tell a real date
    ''' from the placeholder.
    ''' </summary>
    <XmlAttribute("DataFim")> _
    Public Property DataFim() As DateTime
        Get
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim)
            If Not columnValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataFim, value)
        End Set
    End Property

    ''' <summary>
    ''' False writes null; True fills a null column with 1 January 1900 and leaves an existing date
    ''' as it is.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataFimHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFim)
            If Not value Then
                SetColumnValue(Columns.DataFim, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.DataFim, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

    <XmlAttribute("Entidade")> _
    Public Property Entidade() As String
        Get
            Return GetColumnValue(Of String)(Columns.Entidade)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Entidade, value)
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0, so a missing duration and a zero duration look the same here.
    ''' </summary>
    <XmlAttribute("Duracao")> _
    Public Property Duracao() As Integer
        Get
            Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Duracao)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Duracao, value)
        End Set
    End Property

    ''' <summary>
    ''' True on a null column writes 0; a stored duration such as 30 is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DuracaoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Duracao) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Duracao)
            If Not value Then
                SetColumnValue(Columns.Duracao, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.Duracao, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Objectivos")> _
    Public Property Objectivos() As String
        Get
            Return GetColumnValue(Of String)(Columns.Objectivos)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Objectivos, value)
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 1 January 1900, like the other date columns.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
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

    ''' <summary>
    ''' Same pattern as the other date HasValue properties.
    ''' </summary>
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
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not columnValue.HasValue Then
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

    ''' <summary>
    ''' Null reads as 1 January 1900, like the other date columns.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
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

    ''' <summary>
    ''' Same pattern as the other date HasValue properties.
    ''' </summary>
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
            Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not columnValue.HasValue Then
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

    ''' <summary>
    ''' Null reads as False, so an unset flag and an explicit False look alike;
    ''' AccaoRealizadaHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("AccaoRealizada")> _
    Public Property AccaoRealizada() As Boolean
        Get
            Dim columnValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AccaoRealizada)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.AccaoRealizada, value)
        End Set
    End Property

    ''' <summary>
    ''' True on a null column writes False, which is the Boolean counterpart of the 0 and 1900
    ''' placeholders.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AccaoRealizadaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.AccaoRealizada) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AccaoRealizada)
            If Not value Then
                SetColumnValue(Columns.AccaoRealizada, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.AccaoRealizada, False)
            End If
        End Set
    End Property

#End Region

#Region "Typed Columns"


    ''' <summary>
    ''' Every argument goes through a typed setter, so no column can be left null from here: passing
    ''' 0 or 1 January 1900 stores that value, not null. The key is omitted because the database
    ''' generates it.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varTipo As String, ByVal varDataInicio As DateTime, ByVal varDataFim As DateTime, ByVal varDesignacao As String, ByVal varEntidade As String, ByVal varDuracao As Integer, ByVal varObjectivos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAccaoRealizada As Boolean)
        Dim item As New AccoesFormacaoMISI()

        item.Fk_Escola = varFk_Escola

        item.Tipo = varTipo

        item.DataInicio = varDataInicio

        item.DataFim = varDataFim

        item.Designacao = varDesignacao

        item.Entidade = varEntidade

        item.Duracao = varDuracao

        item.Objectivos = varObjectivos

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.AccaoRealizada = varAccaoRealizada

        ' Inside a web request the request user's name is used, and otherwise the thread
        ' principal's name; Save receives that name.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


    ''' <summary>
    ''' Builds a fresh, unloaded record rather than reading the row first, so every column takes its
    ''' value from the arguments. A caller that wants to keep an existing value must pass it back
    ''' in.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_AccaoFormacaoMISI As Integer, ByVal varFk_Escola As Integer, ByVal varTipo As String, ByVal varDataInicio As DateTime, ByVal varDataFim As DateTime, ByVal varDesignacao As String, ByVal varEntidade As String, ByVal varDuracao As Integer, ByVal varObjectivos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAccaoRealizada As Boolean)
        Dim item As New AccoesFormacaoMISI()

        item.Pk_AccaoFormacaoMISI = varPk_AccaoFormacaoMISI

        item.Fk_Escola = varFk_Escola

        item.Tipo = varTipo

        item.DataInicio = varDataInicio

        item.DataFim = varDataFim

        item.Designacao = varDesignacao

        item.Entidade = varEntidade

        item.Duracao = varDuracao

        item.Objectivos = varObjectivos

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.AccaoRealizada = varAccaoRealizada

        ' Clearing IsNew, which the parameterless constructor set, makes Save update the row with
        ' key varPk_AccaoFormacaoMISI instead of inserting a new one.
        item.IsNew = False
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the first column added in GetTableSchema, the identity key.
    ''' </summary>
    Public Shared ReadOnly Property Pk_AccaoFormacaoMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            ' Index 1 is FK_Escola, the second column added.
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DataInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property DataFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property EntidadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property DuracaoColumn() As TableSchema.TableColumn
        Get
            ' Index 7 is Duracao, the eighth Add call in GetTableSchema; the indexes depend only
            ' on that order.
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property ObjectivosColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property AccaoRealizadaColumn() As TableSchema.TableColumn
        Get
            ' Index 13 is AccaoRealizada, the last of the fourteen columns added.
            Return Schema.Columns(13)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Database column names used with GetColumnValue, SetColumnValue and queries. They are not
    ''' property names, but Filter matches them to the properties ignoring case.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance variable, and every other
        ''' member here is Shared.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_AccaoFormacaoMISI As String = "PK_AccaoFormacaoMISI"

        ''' <summary>
        ''' The database spelling "FK_Escola" differs only in case from the property Fk_Escola.
        ''' </summary>
        Public Shared Fk_Escola As String = "FK_Escola"

        Public Shared Tipo As String = "Tipo"

        Public Shared DataInicio As String = "DataInicio"

        Public Shared DataFim As String = "DataFim"

        Public Shared Designacao As String = "Designacao"

        Public Shared Entidade As String = "Entidade"

        Public Shared Duracao As String = "Duracao"

        Public Shared Objectivos As String = "Objectivos"

        Public Shared CreatedOn As String = "CreatedOn"

        Public Shared CreatedBy As String = "CreatedBy"

        Public Shared ModifiedOn As String = "ModifiedOn"

        Public Shared ModifiedBy As String = "ModifiedBy"

        Public Shared AccaoRealizada As String = "AccaoRealizada"

    End Structure
#End Region

End Class

End Namespace
