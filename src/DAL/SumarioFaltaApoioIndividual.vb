' Maps the A_SumarioFaltaApoioIndividual table to a SubSonic ActiveRecord class, and adds an
' in-memory filter to a SubSonic list of SumarioOrientadorAluno records. The table schema is built
' in code once, on first use. It is stored as the shared BaseSchema and registered with the
' "SubSonicProvider" data provider so later queries can find it. Every constructor and the Schema
' property go through that step before any column is read. Typed properties reach row values
' through the column-name strings in the Columns structure, and the paired HasValue flags expose
' which columns are NULL. The shared Insert and Update helpers fill a new record from their
' arguments and save it under the current web or thread user's name.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL

'''<summary>
''' Strongly-typed collection for the SumarioOrientadorAluno class.
'''</summary>
<Serializable()> _
Public Class SumarioOrientadorAlunoCollection
    Inherits ActiveList(Of SumarioOrientadorAluno, SumarioOrientadorAlunoCollection)

    ''' <summary>
    ''' Narrows the loaded list in place using the conditions already collected in the inherited
    ''' wheres list, without querying the database again. An item is kept only if it passes every
    ''' condition, so the conditions act as an AND. Any condition whose Comparison is not Equals
    ''' never removes anything.
    ''' </summary>
    Public Function Filter() As SumarioOrientadorAlunoCollection
        ' Walks from the last index down to zero, so removing the current item only shifts
        ' positions that have already been visited. For a list of 3 items, removing index 2 leaves
        ' indexes 0 and 1 unchanged for the next passes.
        For i As Integer = Count - 1 To 0 Step -1
            Dim item As SumarioOrientadorAluno = Me(i)
            For Each where As Where In wheres
                Dim remove As Boolean = False
                ' The property lookup uses the runtime type of the item, so a subclass's public
                ' properties can also match a condition's ColumnName.
                Dim t As Type = item.[GetType]()
                ' The property is looked up by the ColumnName text of the condition, ignoring case,
                ' through reflection on the item's runtime type.
                Dim info As Reflection.PropertyInfo = t.GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' Properties that cannot be read are skipped, so a condition on a write-only
                ' property keeps the item.
                If info.CanRead Then
                    Dim val As [Object] = info.GetValue(item, Nothing)
                    ' Only Comparison.Equals has a case here, so conditions such as greater-than
                    ' or like fall through with remove still False.
                    Select Case where.Comparison
                        Case Comparison.Equals
                            ' Object.Equals on boxed values also compares their types. A property
                            ' value of Integer 5 tested against a ParameterValue of Long 5 is not
                            ' equal, so that item is removed.
                            If Not val.Equals(where.ParameterValue) Then
                                remove = True
                            End If
                            Exit Select
                    End Select
                End If
                ' After the first failing condition the item is gone. Exit For stops the remaining
                ' conditions from being tested against an item no longer in the list.
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same list instance that was filtered, not a copy, so callers holding a
        ' reference to it see the reduced contents.
        Return Me
    End Function

End Class

''' <summary>
''' ActiveRecord class which wraps the A_SumarioFaltaApoioIndividual table.
''' </summary>
<Serializable()> _
Public Class SumarioFaltaApoioIndividual
    Inherits ActiveRecord(Of SumarioFaltaApoioIndividual)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a blank record for insertion. The schema is ensured first so SetDefaults has the
    ''' column definitions to work from, and MarkNew makes a later Save insert a new row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Lets the caller skip SetDefaults. With useDatabaseDefaults True, ForceDefaults runs instead;
    ''' with False, no default step runs before the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Wraps the base SetDefaults call so that three of the constructors share the same default
    ''' step.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key value. The schema and defaults are set up before the
    ''' load, so any column that the load does not fill keeps its default.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row matching a single column and value pair. The column name is passed as text, so
    ''' the strings in the Columns structure fit this call.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Schema setup is shared across all instances. Each constructor calls it, but the guard in
    ''' GetTableSchema makes every call after the first cost only a flag check.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Static entry point to the table definition, built lazily. Shared callers such as CreateQuery
    ''' and the typed column accessors can use it before any instance has been constructed.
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
    ''' Builds the column definitions only while IsSchemaInitialized is false. Once BaseSchema is
    ''' assigned, later constructors reuse the same table object.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("A_SumarioFaltaApoioIndividual", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkSumarioFaltaApoioIndividual As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The primary key is auto-increment and not nullable, so inserts leave it for the
            ' database to assign. Insert never sets it, while Update must supply it.
            colvarPkSumarioFaltaApoioIndividual.ColumnName = "PK_SumarioFaltaApoioIndividual"
            colvarPkSumarioFaltaApoioIndividual.DataType = DbType.Int32
            colvarPkSumarioFaltaApoioIndividual.MaxLength = 0
            colvarPkSumarioFaltaApoioIndividual.AutoIncrement = True
            colvarPkSumarioFaltaApoioIndividual.IsNullable = False
            colvarPkSumarioFaltaApoioIndividual.IsPrimaryKey = True
            colvarPkSumarioFaltaApoioIndividual.IsForeignKey = False
            colvarPkSumarioFaltaApoioIndividual.IsReadOnly = False
            schema.Columns.Add(colvarPkSumarioFaltaApoioIndividual)

            ' Columns are added in a fixed order, and that order fixes the indexes the typed
            ' column accessors use. FK_Aluno is added second, so Fk_AlunoColumn reads
            ' Schema.Columns(1).
            Dim colvarFkAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkAluno.ColumnName = "FK_Aluno"
            colvarFkAluno.DataType = DbType.Int32
            colvarFkAluno.MaxLength = 0
            colvarFkAluno.AutoIncrement = False
            colvarFkAluno.IsNullable = True
            colvarFkAluno.IsPrimaryKey = False
            colvarFkAluno.IsForeignKey = False
            colvarFkAluno.IsReadOnly = False
            schema.Columns.Add(colvarFkAluno)

            Dim colvarFkTipoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkTipoFalta.ColumnName = "FK_TipoFalta"
            colvarFkTipoFalta.DataType = DbType.Int32
            colvarFkTipoFalta.MaxLength = 0
            colvarFkTipoFalta.AutoIncrement = False
            colvarFkTipoFalta.IsNullable = True
            colvarFkTipoFalta.IsPrimaryKey = False
            colvarFkTipoFalta.IsForeignKey = False
            colvarFkTipoFalta.IsReadOnly = False
            schema.Columns.Add(colvarFkTipoFalta)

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

            Dim colvarFkTempoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkTempoLectivo.ColumnName = "FK_TempoLectivo"
            colvarFkTempoLectivo.DataType = DbType.Int32
            colvarFkTempoLectivo.MaxLength = 0
            colvarFkTempoLectivo.AutoIncrement = False
            colvarFkTempoLectivo.IsNullable = True
            colvarFkTempoLectivo.IsPrimaryKey = False
            colvarFkTempoLectivo.IsForeignKey = False
            colvarFkTempoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarFkTempoLectivo)

            ' DataFalta is the only date column here that is not an audit field. It is nullable,
            ' which is why the DataFalta property needs a placeholder for NULL.
            Dim colvarDataFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataFalta.ColumnName = "DataFalta"
            colvarDataFalta.DataType = DbType.DateTime
            colvarDataFalta.MaxLength = 0
            colvarDataFalta.AutoIncrement = False
            colvarDataFalta.IsNullable = True
            colvarDataFalta.IsPrimaryKey = False
            colvarDataFalta.IsForeignKey = False
            colvarDataFalta.IsReadOnly = False
            schema.Columns.Add(colvarDataFalta)

            Dim colvarFkSumarioApoio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkSumarioApoio.ColumnName = "FK_SumarioApoio"
            colvarFkSumarioApoio.DataType = DbType.Int32
            colvarFkSumarioApoio.MaxLength = 0
            colvarFkSumarioApoio.AutoIncrement = False
            colvarFkSumarioApoio.IsNullable = True
            colvarFkSumarioApoio.IsPrimaryKey = False
            colvarFkSumarioApoio.IsForeignKey = False
            colvarFkSumarioApoio.IsReadOnly = False
            schema.Columns.Add(colvarFkSumarioApoio)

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

            ' CreatedBy and ModifiedBy are the only text columns. They are declared as non-Unicode
            ' strings with a maximum length of 255, while the other columns use MaxLength 0.
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 255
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
            colvarModifiedBy.MaxLength = 255
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarFkMotivoJustificacaoFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkMotivoJustificacaoFalta.ColumnName = "FK_MotivoJustificacaoFalta"
            colvarFkMotivoJustificacaoFalta.DataType = DbType.Int32
            colvarFkMotivoJustificacaoFalta.MaxLength = 0
            colvarFkMotivoJustificacaoFalta.AutoIncrement = False
            colvarFkMotivoJustificacaoFalta.IsNullable = True
            colvarFkMotivoJustificacaoFalta.IsPrimaryKey = False
            colvarFkMotivoJustificacaoFalta.IsForeignKey = False
            colvarFkMotivoJustificacaoFalta.IsReadOnly = False
            schema.Columns.Add(colvarFkMotivoJustificacaoFalta)

            ' BaseSchema is assigned before the schema is registered with the provider. Schema and
            ' the typed accessors depend on BaseSchema, and the provider registration lets queries
            ' look the table up by its name.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("A_SumarioFaltaApoioIndividual", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query over this table. Because it goes through Schema, it is valid even before any
    ''' record has been constructed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"
    ''' <summary>
    ''' The key is read as a plain Integer without a NULL check, because the schema declares the
    ''' column not nullable.
    ''' </summary>
    <XmlAttribute("Pk_SumarioFaltaApoioIndividual")> _
    Public Property Pk_SumarioFaltaApoioIndividual() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_SumarioFaltaApoioIndividual)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_SumarioFaltaApoioIndividual, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL FK_Aluno reads as 0, so the getter cannot tell NULL from a stored 0. Fk_AlunoHasValue
    ''' is the way to tell them apart.
    ''' </summary>
    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property
    ''' <summary>
    ''' The setter maps False to a NULL column. True writes 0 only when the column is currently
    ''' NULL. For example, if FK_Aluno holds 7, setting True leaves 7; if it is NULL, setting True
    ''' stores 0; setting False always clears it.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not value Then
                SetColumnValue(Columns.Fk_Aluno, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_Aluno, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same NULL-to-0 mapping as Fk_Aluno, applied to FK_TipoFalta.
    ''' </summary>
    <XmlAttribute("Fk_TipoFalta")> _
    Public Property Fk_TipoFalta() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoFalta, value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same rules as Fk_AlunoHasValue: False clears FK_TipoFalta, and True fills a NULL
    ''' with 0 without overwriting an existing value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TipoFaltaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoFalta)
            If Not value Then
                SetColumnValue(Columns.Fk_TipoFalta, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_TipoFalta, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A NULL FK_Disciplina also reads as 0 here.
    ''' </summary>
    <XmlAttribute("Fk_Disciplina")> _
    Public Property Fk_Disciplina() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Disciplina, value)
        End Set
    End Property
    ''' <summary>
    ''' The HasValue pair for FK_Disciplina, with the same clear and fill behaviour as the other
    ''' integer columns.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_DisciplinaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
            If Not value Then
                SetColumnValue(Columns.Fk_Disciplina, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_Disciplina, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A NULL FK_TempoLectivo reads as 0.
    ''' </summary>
    <XmlAttribute("Fk_TempoLectivo")> _
    Public Property Fk_TempoLectivo() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TempoLectivo, value)
        End Set
    End Property
    ''' <summary>
    ''' Controls whether FK_TempoLectivo is NULL. Setting True never changes a value that is already
    ''' stored.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TempoLectivoHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TempoLectivo)
            If Not value Then
                SetColumnValue(Columns.Fk_TempoLectivo, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_TempoLectivo, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A NULL DataFalta reads as a fixed placeholder DateTime built in the getter. A real value
    ''' equal to that placeholder looks the same to callers, so use DataFaltaHasValue to detect
    ''' NULL.
    ''' </summary>
    <XmlAttribute("DataFalta")> _
    Public Property DataFalta() As DateTime
        Get
            Dim resultValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta)
            If Not resultValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataFalta, value)
        End Set
    End Property
    ''' <summary>
    ''' Setting True on a NULL DataFalta stores the same placeholder DateTime that the getter
    ''' returns for NULL. The value seen by callers therefore stays the same, and only the column's
    ''' nullness changes.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataFaltaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta)
            If Not value Then
                SetColumnValue(Columns.DataFalta, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.DataFalta, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    <XmlAttribute("Fk_SumarioApoio")> _
    Public Property Fk_SumarioApoio() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoio)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_SumarioApoio, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Fk_SumarioApoioHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoio) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_SumarioApoio)
            If Not value Then
                SetColumnValue(Columns.Fk_SumarioApoio, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_SumarioApoio, 0)
            End If
        End Set
    End Property
    ''' <summary>
    ''' CreatedOn uses the same placeholder DateTime for NULL as DataFalta.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim resultValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not resultValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' HasValue pair for CreatedOn. Setting it False stores NULL in the audit column.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    ''' <summary>
    ''' String columns have no HasValue pair, because a NULL comes back directly as Nothing and
    ''' Nothing is passed through unchanged on set.
    ''' </summary>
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
    ''' ModifiedOn also maps NULL to the placeholder DateTime.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim resultValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not resultValue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Clears ModifiedOn or fills it with the placeholder DateTime, following the same rules as
    ''' CreatedOnHasValue.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
    ''' <summary>
    ''' ModifiedBy, like CreatedBy, passes Nothing through unchanged in both directions.
    ''' </summary>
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
    ''' A NULL FK_MotivoJustificacaoFalta reads as 0, the same as the other integer columns.
    ''' </summary>
    <XmlAttribute("Fk_MotivoJustificacaoFalta")> _
    Public Property Fk_MotivoJustificacaoFalta() As Integer
        Get
            Dim resultValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta)
            If Not resultValue.HasValue Then
                Return 0
            Else
                Return resultValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, value)
        End Set
    End Property
    ''' <summary>
    ''' The last HasValue pair. Its clear and fill rules match the other integer columns.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MotivoJustificacaoFaltaHasValue() As Boolean
        Get
            If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MotivoJustificacaoFalta)
            If Not value Then
                SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, Nothing)
            ElseIf value And Not colValue.HasValue Then
                SetColumnValue(Columns.Fk_MotivoJustificacaoFalta, 0)
            End If
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Every argument is a non-nullable value type or a string, so this helper cannot store NULL in
    ''' an integer or date column. A 0 or placeholder date passed in is saved as that value. The
    ''' primary key is left to the database.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varFk_TipoFalta As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_TempoLectivo As Integer, ByVal varDataFalta As DateTime, ByVal varFk_SumarioApoio As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_MotivoJustificacaoFalta As Integer)
        ' The default constructor runs SetDefaults and MarkNew, so the Save below treats the
        ' record as a new row.
        Dim item As New SumarioFaltaApoioIndividual()

        item.Fk_Aluno = varFk_Aluno

        item.Fk_TipoFalta = varFk_TipoFalta

        item.Fk_Disciplina = varFk_Disciplina

        item.Fk_TempoLectivo = varFk_TempoLectivo

        item.DataFalta = varDataFalta

        item.Fk_SumarioApoio = varFk_SumarioApoio

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta


        ' Outside a web request, HttpContext.Current is Nothing. The user name passed to Save then
        ' comes from the thread's current principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh record from the arguments instead of loading the stored row. Every column,
    ''' including CreatedOn and CreatedBy, is overwritten with the values passed in, and
    ''' varPk_SumarioFaltaApoioIndividual selects which row is written.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_SumarioFaltaApoioIndividual As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_TipoFalta As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_TempoLectivo As Integer, ByVal varDataFalta As DateTime, ByVal varFk_SumarioApoio As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_MotivoJustificacaoFalta As Integer)
        Dim item As New SumarioFaltaApoioIndividual()

        item.Pk_SumarioFaltaApoioIndividual = varPk_SumarioFaltaApoioIndividual

        item.Fk_Aluno = varFk_Aluno

        item.Fk_TipoFalta = varFk_TipoFalta

        item.Fk_Disciplina = varFk_Disciplina

        item.Fk_TempoLectivo = varFk_TempoLectivo

        item.DataFalta = varDataFalta

        item.Fk_SumarioApoio = varFk_SumarioApoio

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.Fk_MotivoJustificacaoFalta = varFk_MotivoJustificacaoFalta

        ' The default constructor marked the record as new. Clearing IsNew makes Save write an
        ' update of the given key instead of inserting another row.
        item.IsNew = False

        ' The user name is chosen in the same way as in Insert: the web request user if there is
        ' one, otherwise the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Each accessor returns a column by its position in Schema.Columns, so these indexes must
    ''' follow the order of the Columns.Add calls in GetTableSchema. Index 0 is the primary key and
    ''' index 11 is FK_MotivoJustificacaoFalta.
    ''' </summary>
    Public Shared ReadOnly Property Pk_SumarioFaltaApoioIndividualColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TipoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TempoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property DataFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SumarioApoioColumn() As TableSchema.TableColumn
        Get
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

    Public Shared ReadOnly Property Fk_MotivoJustificacaoFaltaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Holds the database column names used by every typed property, by Filter-style conditions and
    ''' by LoadByParam. Each string must match the ColumnName given to the same column in
    ''' GetTableSchema.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member. This field meets
        ''' that requirement and is not read anywhere.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' These are ordinary shared fields, not constants, so every property getter and setter
        ''' reads the current string at the time of the call.
        ''' </summary>
        Public Shared Pk_SumarioFaltaApoioIndividual As String = "PK_SumarioFaltaApoioIndividual"

        Public Shared Fk_Aluno As String = "FK_Aluno"

        Public Shared Fk_TipoFalta As String = "FK_TipoFalta"

        Public Shared Fk_Disciplina As String = "FK_Disciplina"

        Public Shared Fk_TempoLectivo As String = "FK_TempoLectivo"

        Public Shared DataFalta As String = "DataFalta"

        Public Shared Fk_SumarioApoio As String = "FK_SumarioApoio"

        Public Shared CreatedOn As String = "CreatedOn"

        Public Shared CreatedBy As String = "CreatedBy"

        Public Shared ModifiedOn As String = "ModifiedOn"

        Public Shared ModifiedBy As String = "ModifiedBy"

        ''' <summary>
        ''' The string's casing matches the schema's ColumnName, but the property and field names
        ''' use a different casing for the same column.
        ''' </summary>
        Public Shared Fk_MotivoJustificacaoFalta As String = "FK_MotivoJustificacaoFalta"

    End Structure

#End Region

End Class

End Namespace
