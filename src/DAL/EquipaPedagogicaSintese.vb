' Maps the M_EquipaPedagogicaSinteses table, in the dbo schema of the SubSonicProvider data
' service, to a SubSonic active record, and adds a typed list of EquipaPedagogicaSintesesAvaliacao
' records that can prune itself in memory. Every record constructor first builds and registers one
' shared table schema. Column reads, loads, queries and the typed column accessors all depend on
' that schema's column order. Nullable columns are exposed as plain values with a fallback when
' null, each paired with a HasValue property that reads and sets the null state. Shared Insert and
' Update helpers fill a fresh record from arguments and save it under the current user's name.
Imports System
Imports SubSonic
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the EquipaPedagogicaSintesesAvaliacao class.
    ''' </summary>
    <Serializable()> _
    Public Class EquipaPedagogicaSintesesAvaliacaoCollection
        Inherits ActiveList(Of EquipaPedagogicaSintesesAvaliacao, EquipaPedagogicaSintesesAvaliacaoCollection)
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Removes, in place, every item that fails any Equals condition in the inherited wheres
        ''' list, then returns the same instance so calls can be chained. Only Comparison.Equals is
        ''' tested, so conditions using any other comparison never remove anything. For example,
        ''' with two Equals conditions, an item matching the first but not the second is removed,
        ''' and an item matching both stays.
        ''' </summary>
        Public Function Filter() As EquipaPedagogicaSintesesAvaliacaoCollection
            ' Walks from the last index down to 0 so that removing item i does not shift the
            ' positions still to be visited; a forward loop would skip the element after each
            ' removal.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As EquipaPedagogicaSintesesAvaliacao = Me(i)
                For Each col As Where In wheres
                    ' Reset for each condition, and set only when the item fails that condition,
                    ' so one failing condition is enough to drop the item.
                    Dim removeItem As Boolean = False
                    ' The property is looked up by the condition's ColumnName, ignoring case, so the
                    ' condition must name a property declared on the record.
                    Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(col.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    ' A property without a getter is not compared, so a condition naming it leaves
                    ' the item in place.
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)

                        Select Case col.Comparison
                            Case Comparison.Equals
                                ' Compares with Object.Equals on the boxed value, so the types
                                ' must match as well as the numbers: a boxed Integer 3 compared
                                ' with a Long 3 is not equal, and the item is removed.
                                If Not val.Equals(col.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        ' The item is already gone, so its remaining conditions are not checked
                        ' and the loop moves on to the next lower index.
                        Exit For
                    End If
                Next
            Next
            ' The caller's own collection has been changed; no copy is made.
            Return Me
        End Function


    End Class
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the M_EquipaPedagogicaSinteses table.
    ''' </summary>
    <Serializable()> _
    Public Class EquipaPedagogicaSintese
        Inherits ActiveRecord(Of EquipaPedagogicaSintese)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Builds a new, unsaved record: the schema first, then SetDefaults, then MarkNew. Update
        ''' below clears IsNew on a record built this way, so it targets an existing row instead.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, the inherited ForceDefaults replaces SetDefaults. When
        ''' it is False, no defaults are applied at all, though the record is still marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Lets the loading constructors apply SetDefaults before the load overwrites fields with
        ''' whatever is found.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row whose primary key equals keyID. Defaults are set first, so they remain in
        ''' place for anything the load does not fill.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by any column name and value; the Columns structure below holds the exact names to
        ''' pass.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Called first in every constructor, so the schema exists before any column is read or
        ''' set.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Lazy accessor that lets shared members such as CreateQuery and the typed column
        ''' properties work before any instance exists, because a missing BaseSchema triggers the
        ''' build here.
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
        ''' The body runs only while IsSchemaInitialized is false, so repeated calls from
        ''' constructors cost nothing once the schema is built. The order in which columns are added
        ''' fixes the indices 0 to 9 used by the typed column properties below, so adding or
        ''' reordering a column requires renumbering them.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_EquipaPedagogicaSinteses", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns

                Dim colvarPkEquipaPedagogicaSinteses As New TableSchema.TableColumn(schemaTable)
                ' The identity key is AutoIncrement and not nullable. Insert below never assigns
                ' it and leaves it to the database, while Update must supply it.
                colvarPkEquipaPedagogicaSinteses.ColumnName = "PK_EquipaPedagogicaSinteses"
                colvarPkEquipaPedagogicaSinteses.DataType = DbType.Int32
                colvarPkEquipaPedagogicaSinteses.MaxLength = 0
                colvarPkEquipaPedagogicaSinteses.AutoIncrement = True
                colvarPkEquipaPedagogicaSinteses.IsNullable = False
                colvarPkEquipaPedagogicaSinteses.IsPrimaryKey = True
                colvarPkEquipaPedagogicaSinteses.IsForeignKey = False
                colvarPkEquipaPedagogicaSinteses.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkEquipaPedagogicaSinteses)

                Dim colvarFkMatricula As New TableSchema.TableColumn(schemaTable)
                ' FK_Matricula, FK_Turma and FK_Aluno are all declared with IsForeignKey False, so
                ' this schema records no relation for any of them.
                colvarFkMatricula.ColumnName = "FK_Matricula"
                colvarFkMatricula.DataType = DbType.Int32
                colvarFkMatricula.MaxLength = 0
                colvarFkMatricula.AutoIncrement = False
                colvarFkMatricula.IsNullable = True
                colvarFkMatricula.IsPrimaryKey = False
                colvarFkMatricula.IsForeignKey = False
                colvarFkMatricula.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkMatricula)

                Dim colvarFkTurma As New TableSchema.TableColumn(schemaTable)
                colvarFkTurma.ColumnName = "FK_Turma"
                colvarFkTurma.DataType = DbType.Int32
                colvarFkTurma.MaxLength = 0
                colvarFkTurma.AutoIncrement = False
                colvarFkTurma.IsNullable = True
                colvarFkTurma.IsPrimaryKey = False
                colvarFkTurma.IsForeignKey = False
                colvarFkTurma.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkTurma)

                Dim colvarFkAluno As New TableSchema.TableColumn(schemaTable)
                colvarFkAluno.ColumnName = "FK_Aluno"
                colvarFkAluno.DataType = DbType.Int32
                colvarFkAluno.MaxLength = 0
                colvarFkAluno.AutoIncrement = False
                colvarFkAluno.IsNullable = True
                colvarFkAluno.IsPrimaryKey = False
                colvarFkAluno.IsForeignKey = False
                colvarFkAluno.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkAluno)

                Dim colvarObservacoes As New TableSchema.TableColumn(schemaTable)
                colvarObservacoes.ColumnName = "Observacoes"
                colvarObservacoes.DataType = DbType.AnsiString
                ' Integer.MaxValue as MaxLength marks an unbounded text column, unlike the
                ' 50-character limit on CreatedBy and ModifiedBy.
                colvarObservacoes.MaxLength = Integer.MaxValue
                colvarObservacoes.AutoIncrement = False
                colvarObservacoes.IsNullable = True
                colvarObservacoes.IsPrimaryKey = False
                colvarObservacoes.IsForeignKey = False
                colvarObservacoes.IsReadOnly = False
                schemaTable.Columns.Add(colvarObservacoes)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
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

                Dim colvarPeriodo As New TableSchema.TableColumn(schemaTable)
                colvarPeriodo.ColumnName = "Periodo"
                colvarPeriodo.DataType = DbType.Int32
                colvarPeriodo.MaxLength = 0
                colvarPeriodo.AutoIncrement = False
                colvarPeriodo.IsNullable = True
                colvarPeriodo.IsPrimaryKey = False
                colvarPeriodo.IsForeignKey = False
                colvarPeriodo.IsReadOnly = False
                schemaTable.Columns.Add(colvarPeriodo)

                ' The table is stored as this class's BaseSchema, and the same object is then
                ' registered with the provider under the table name, so both per-class access and
                ' name-based queries see one definition.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaSinteses", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Each call returns a fresh Query over this table, built from the lazily initialised
        ''' schema.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        <XmlAttribute("Pk_EquipaPedagogicaSinteses")> _
        Public Property Pk_EquipaPedagogicaSinteses() As Integer
            Get
                ' The key column is not nullable, so it is read directly as Integer, with no null
                ' fallback.
                Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaSinteses)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_EquipaPedagogicaSinteses, value)
            End Set
        End Property

        ''' <summary>
        ''' A null column reads as 0, but 0 can also be stored, so only Fk_MatriculaHasValue tells
        ''' the two apart.
        ''' </summary>
        <XmlAttribute("Fk_Matricula")> _
        Public Property Fk_Matricula() As Integer
            Get
                Dim stored As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                If Not stored.HasValue Then
                    Return 0
                Else
                    Return stored.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a non-null value; setting Fk_MatriculaHasValue to False
                ' is the only way to store null.
                SetColumnValue(Columns.Fk_Matricula, value)
            End Set
        End Property
        ''' <summary>
        ''' False writes null. True writes 0 only when the column is currently null and otherwise
        ''' keeps the stored value. For example, a stored 7 stays 7 after setting True, while a null
        ''' becomes 0, so Fk_Matricula reads 0 and HasValue reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_MatriculaHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Matricula) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                If value = False Then
                    SetColumnValue(Columns.Fk_Matricula, Nothing)
                ElseIf value = True And Not current.HasValue Then
                    SetColumnValue(Columns.Fk_Matricula, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' This follows the same null-as-0 pattern as Fk_Matricula, with Fk_TurmaHasValue as the
        ''' only way to detect or write null.
        ''' </summary>
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                Dim stored As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If Not stored.HasValue Then
                    Return 0
                Else
                    Return stored.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Fk_TurmaHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Turma) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If value = False Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf value = True And Not current.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null FK_Aluno reads as 0; use Fk_AlunoHasValue to distinguish it from a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                Dim stored As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If Not stored.HasValue Then
                    Return 0
                Else
                    Return stored.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Fk_AlunoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Aluno) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If value = False Then
                    SetColumnValue(Columns.Fk_Aluno, Nothing)
                ElseIf value = True And Not current.HasValue Then
                    SetColumnValue(Columns.Fk_Aluno, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Observacoes")> _
        Public Property Observacoes() As String
            Get
                ' Text columns pass null straight through, so a null Observacoes reads as Nothing
                ' and needs no HasValue companion.
                Return GetColumnValue(Of String)(Columns.Observacoes)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Observacoes, value)
            End Set
        End Property

        ''' <summary>
        ''' A null CreatedOn reads as the fixed fallback date built in the getter rather than
        ''' DateTime.MinValue. A row that truly stores that date looks the same except through
        ''' CreatedOnHasValue.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                Dim stored As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not stored.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = stored.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value = True And Not current.HasValue Then
                    ' Enabling HasValue on a null date stores the same fallback the getter already
                    ' returns, so the visible CreatedOn does not change, only its null state.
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
        ''' This uses the same fallback date and null handling as CreatedOn, with ModifiedOnHasValue
        ''' as its null switch.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime
                Dim stored As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not stored.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = stored.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value = True And Not current.HasValue Then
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
        ''' A null Periodo reads as 0, like the foreign key columns, and PeriodoHasValue controls
        ''' its null state.
        ''' </summary>
        <XmlAttribute("Periodo")> _
        Public Property Periodo() As Integer
            Get
                Dim stored As Integer? = GetColumnValue(Of Integer?)(Columns.Periodo)
                If Not stored.HasValue Then
                    Return 0
                Else
                    Return stored.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Periodo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [PeriodoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Periodo) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim current As Integer? = GetColumnValue(Of Integer?)(Columns.Periodo)
                If value = False Then
                    SetColumnValue(Columns.Periodo, Nothing)
                ElseIf value = True And Not current.HasValue Then
                    SetColumnValue(Columns.Periodo, 0)
                End If
            End Set
        End Property

#End Region

#Region "Inserts & Updates"
        ''' <summary>
        ''' Creates a new record, assigns every column except the identity key and saves it. Because
        ''' the typed setters take non-nullable values, this helper can never store null in a
        ''' nullable integer or date column; an argument of 0 is written as 0.
        ''' </summary>
        Public Overloads Shared Sub Insert(ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varObservacoes As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varPeriodo As Integer)
            Dim item As New EquipaPedagogicaSintese()
            item.Fk_Matricula = varFk_Matricula
            item.Fk_Turma = varFk_Turma
            item.Fk_Aluno = varFk_Aluno
            item.Observacoes = varObservacoes
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Periodo = varPeriodo
            ' HttpContext.Current is Nothing outside a web request, for example on a background
            ' thread. In that case, the name passed to Save comes from the thread's current
            ' principal.
            If Web.HttpContext.Current IsNot Nothing Then
                item.Save(Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Works like Insert, but also sets the key and clears IsNew, so Save targets the existing
        ''' row with that key instead of adding one. Every column is assigned from the arguments,
        ''' including CreatedOn and CreatedBy, so callers must pass the current values of any column
        ''' they want to keep.
        ''' </summary>
        Public Overloads Shared Sub Update(ByVal varPk_EquipaPedagogicaSinteses As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varObservacoes As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varPeriodo As Integer)
            Dim item As New EquipaPedagogicaSintese()
            item.Pk_EquipaPedagogicaSinteses = varPk_EquipaPedagogicaSinteses
            item.Fk_Matricula = varFk_Matricula
            item.Fk_Turma = varFk_Turma
            item.Fk_Aluno = varFk_Aluno
            item.Observacoes = varObservacoes
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.Periodo = varPeriodo
            ' The parameterless constructor marked the item new, so without this line Save would
            ' treat it as a fresh row.
            item.IsNew = False
            If Web.HttpContext.Current IsNot Nothing Then
                item.Save(Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Typed Columns"
        Public Shared ReadOnly Property Pk_EquipaPedagogicaSintesesColumn() As TableSchema.TableColumn
            Get
                ' Index 0 is the first column added in GetTableSchema; each accessor below relies
                ' on that same insertion order.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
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

        Public Shared ReadOnly Property PeriodoColumn() As TableSchema.TableColumn
            Get
                ' Index 9 is Periodo, the last column added, so a new column appended to the
                ' schema would take index 10.
                Return Schema.Columns(9)
            End Get
        End Property
#End Region

#Region "Shared Query Helper Methods"
#Region " Columns Struct "
        ''' <summary>
        ''' Column name strings passed to GetColumnValue, SetColumnValue and LoadByParam. They must
        ''' match the ColumnName values in GetTableSchema, and they keep the database casing, such
        ''' as PK_ and FK_, even where the property names use Pk_ and Fk_.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member. This field meets
            ''' that rule, while every column name is a Shared field.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_EquipaPedagogicaSinteses As String = "PK_EquipaPedagogicaSinteses"
            Public Shared Fk_Matricula As String = "FK_Matricula"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared Fk_Aluno As String = "FK_Aluno"
            Public Shared Observacoes As String = "Observacoes"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Periodo As String = "Periodo"
        End Structure
#End Region
#End Region

    End Class
End Namespace
