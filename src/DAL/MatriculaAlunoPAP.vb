' Maps one row of the M_MatriculaAlunoPAP table to an object, using SubSonic's ActiveRecord base
' class. The table schema is built once into the shared BaseSchema and registered with the
' "SubSonicProvider" provider. Every constructor and the Schema property build it before any
' column is read. Each property reads and writes through GetColumnValue/SetColumnValue, keyed by
' the strings in Columns. Nullable integer and date columns are exposed as plain values that read
' as 0 or 1 Jan 1900 when the column is null, and each has a HasValue companion that tells the two
' apart. Shared Insert and Update build an item from arguments and save it under the current
' user's name, and a second collection class filters MatriculaAlunoPAPJuri items in memory.
Imports GalmelioMais.Core
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_MatriculaAlunoPAP table.
''' </summary>
<Serializable()> _
Public Class MatriculaAlunoPAP
    Inherits ActiveRecord(Of MatriculaAlunoPAP)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds the schema first, then applies SetDefaults, then marks the record new so that a later
    ''' Save inserts a row rather than updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. Passing False leaves
    ''' every column unset, and passing True applies the database defaults through ForceDefaults; in
    ''' both cases the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Shared by the parameterless constructor and the two loading constructors, so defaults are in
    ''' place before any load overwrites them.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID. SetDefaults runs first, and LoadByKey then
    ''' replaces those values with the stored ones.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column; columnName should be one of the database names held in
    ''' Columns, such as "FK_Aluno".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub


    ''' <summary>
    ''' Called at the start of every constructor, so the shared schema exists before any
    ''' GetColumnValue or SetColumnValue call needs it.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region


#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema lazily, so shared members such as CreateQuery and the typed column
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
    ''' Runs its body only while the schema is uninitialised. The order in which columns are added
    ''' here fixes the indexes that the typed column accessors read, from 0 for the primary key to 9
    ''' for DataNota.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_MatriculaAlunoPAP", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns


            Dim colvarPkMatriculaAlunoPAP As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            ' An auto-increment primary key, which is why Insert never assigns it and only Update
            ' sets it.
            colvarPkMatriculaAlunoPAP.ColumnName = "PK_MatriculaAlunoPAP"
            colvarPkMatriculaAlunoPAP.DataType = DbType.Int32
            colvarPkMatriculaAlunoPAP.MaxLength = 0
            colvarPkMatriculaAlunoPAP.AutoIncrement = True
            colvarPkMatriculaAlunoPAP.IsNullable = False
            colvarPkMatriculaAlunoPAP.IsPrimaryKey = True
            colvarPkMatriculaAlunoPAP.IsForeignKey = False
            colvarPkMatriculaAlunoPAP.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkMatriculaAlunoPAP)

            ' All three integer link columns are declared nullable here, which is why their
            ' properties come in pairs with a HasValue companion.
            Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkTurma.ColumnName = "FK_Turma"
            colvarFkTurma.DataType = DbType.Int32
            colvarFkTurma.MaxLength = 0
            colvarFkTurma.AutoIncrement = False
            colvarFkTurma.IsNullable = True
            colvarFkTurma.IsPrimaryKey = False
            colvarFkTurma.IsForeignKey = False
            colvarFkTurma.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkTurma)

            Dim colvarFkAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkAluno.ColumnName = "FK_Aluno"
            colvarFkAluno.DataType = DbType.Int32
            colvarFkAluno.MaxLength = 0
            colvarFkAluno.AutoIncrement = False
            colvarFkAluno.IsNullable = True
            colvarFkAluno.IsPrimaryKey = False
            colvarFkAluno.IsForeignKey = False
            colvarFkAluno.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkAluno)

            Dim colvarFkProfessorOrientador As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkProfessorOrientador.ColumnName = "FK_ProfessorOrientador"
            colvarFkProfessorOrientador.DataType = DbType.Int32
            colvarFkProfessorOrientador.MaxLength = 0
            colvarFkProfessorOrientador.AutoIncrement = False
            colvarFkProfessorOrientador.IsNullable = True
            colvarFkProfessorOrientador.IsPrimaryKey = False
            colvarFkProfessorOrientador.IsForeignKey = False
            colvarFkProfessorOrientador.IsReadOnly = False
            schemaTable.Columns.Add(colvarFkProfessorOrientador)

            Dim colvarProjecto As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarProjecto.ColumnName = "Projecto"
            ' A non-Unicode string column of at most 255 characters; the Projecto property applies
            ' no length check of its own.
            colvarProjecto.DataType = DbType.AnsiString
            colvarProjecto.MaxLength = 255
            colvarProjecto.AutoIncrement = False
            colvarProjecto.IsNullable = True
            colvarProjecto.IsPrimaryKey = False
            colvarProjecto.IsForeignKey = False
            colvarProjecto.IsReadOnly = False
            schemaTable.Columns.Add(colvarProjecto)

            ' The four audit columns and DataNota are all nullable, which is why each date
            ' property reads as 1 Jan 1900 when the column is empty.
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
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            Dim colvarDataNota As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDataNota.ColumnName = "DataNota"
            colvarDataNota.DataType = DbType.DateTime
            colvarDataNota.MaxLength = 0
            colvarDataNota.AutoIncrement = False
            colvarDataNota.IsNullable = True
            colvarDataNota.IsPrimaryKey = False
            colvarDataNota.IsForeignKey = False
            colvarDataNota.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataNota)

            ' Storing the table in BaseSchema lets Schema return it directly from now on.
            ' Registering it with the provider under the table name lets provider-level queries
            ' find it by that name.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_MatriculaAlunoPAP", schemaTable)
        End If
    End Sub

#End Region

#Region "Query Accessor"

    ''' <summary>
    ''' Goes through Schema rather than BaseSchema, so a query can be built even when no record has
    ''' been constructed yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key is not nullable, so unlike the other integer properties it has no HasValue companion
    ''' and no null check.
    ''' </summary>
    <XmlAttribute("Pk_MatriculaAlunoPAP")> _
    Public Property Pk_MatriculaAlunoPAP() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaAlunoPAP)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_MatriculaAlunoPAP, value)
        End Set
    End Property

    <XmlAttribute("Fk_Turma")> _
    Public Property Fk_Turma() As Integer
        Get
            ' A null FK_Turma reads as 0, so a stored 0 and a null look the same here; check
            ' Fk_TurmaHasValue to tell them apart. The setter always writes a non-null value.
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Turma, value)
        End Set
    End Property

    ''' <summary>
    ''' The getter is True when the column is not null. Setting False clears it to null. Setting
    ''' True writes 0 only when it is null and otherwise keeps the value: a column holding 7 stays
    ''' 7, while a null column becomes 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TurmaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim myVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
            If Not value Then
                SetColumnValue(Columns.Fk_Turma, Nothing)
            ElseIf value And Not myVal.HasValue Then
                SetColumnValue(Columns.Fk_Turma, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Fk_Turma: a null FK_Aluno reads as 0, and Fk_AlunoHasValue distinguishes
    ''' null from a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno() As Integer
        Get
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as Fk_TurmaHasValue: False clears to null, and True fills in 0 only when the
    ''' column is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim myVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
            If Not value Then
                SetColumnValue(Columns.Fk_Aluno, Nothing)
            ElseIf value And Not myVal.HasValue Then
                SetColumnValue(Columns.Fk_Aluno, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null FK_ProfessorOrientador reads as 0; the setter never stores null, so clearing it has
    ''' to go through the HasValue property below.
    ''' </summary>
    <XmlAttribute("Fk_ProfessorOrientador")> _
    Public Property Fk_ProfessorOrientador() As Integer
        Get
            Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorOrientador)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ProfessorOrientador, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False nulls the column; setting True on a null column stores 0 and otherwise leaves
    ''' the current value untouched.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_ProfessorOrientadorHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorOrientador) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim myVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ProfessorOrientador)
            If Not value Then
                SetColumnValue(Columns.Fk_ProfessorOrientador, Nothing)
            ElseIf value And Not myVal.HasValue Then
                SetColumnValue(Columns.Fk_ProfessorOrientador, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Strings are passed through unchanged, so a null column reads as Nothing instead of being
    ''' replaced by a default.
    ''' </summary>
    <XmlAttribute("Projecto")> _
    Public Property Projecto() As String
        Get
            Return GetColumnValue(Of String)(Columns.Projecto)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Projecto, value)
        End Set
    End Property

    ''' <summary>
    ''' A null CreatedOn reads as 1 Jan 1900. Assigning that same date stores a real value, so only
    ''' CreatedOnHasValue shows whether the column is null.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
            If Not val.HasValue Then
                Return New Date(1900, 1, 1)
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting True on a null column writes 1 Jan 1900, the same date the getter reports for null,
    ''' so CreatedOn reads the same before and after.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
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
    ''' Follows the CreatedOn rules: a null column reads as 1 Jan 1900, and the setter always stores
    ''' the given date.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As Date
        Get
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
            If Not val.HasValue Then
                Return New Date(1900, 1, 1)
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' False clears ModifiedOn to null, and True fills in 1 Jan 1900 only when it is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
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
    ''' A null DataNota reads as 1 Jan 1900; use DataNotaHasValue before treating the date as real.
    ''' </summary>
    <XmlAttribute("DataNota")> _
    Public Property DataNota() As Date
        Get
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.DataNota)
            If Not val.HasValue Then
                Return New Date(1900, 1, 1)
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DataNota, value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as the other date companions: False nulls the column, and True writes 1 Jan 1900
    ''' only if it is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataNotaHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Nullable(Of Date))(Columns.DataNota) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim val As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.DataNota)
            If Not value Then
                SetColumnValue(Columns.DataNota, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.DataNota, New Date(1900, 1, 1))
            End If
        End Set
    End Property

#End Region

#Region "Inserts"

    ''' <summary>
    ''' Creates a new record and saves it; the database assigns the key. Every integer and date
    ''' argument is written as a non-null value, so this method cannot leave those columns null:
    ''' passing 0 for varFk_Turma stores 0, not null.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_ProfessorOrientador As Integer, ByVal varProjecto As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDataNota As Date)
        Dim item As New MatriculaAlunoPAP()

        item.Fk_Turma = varFk_Turma

        item.Fk_Aluno = varFk_Aluno

        item.Fk_ProfessorOrientador = varFk_ProfessorOrientador

        item.Projecto = varProjecto

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DataNota = varDataNota

        ' The save is attributed to the web request's user when running inside an HTTP request,
        ' and otherwise to the principal of the current thread.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Updates"

    ''' <summary>
    ''' Overwrites the whole row with the given key without loading it first, so every column,
    ''' CreatedOn and CreatedBy included, takes the argument's value. Callers must pass the current
    ''' values of any columns they mean to keep.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_MatriculaAlunoPAP As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_ProfessorOrientador As Integer, ByVal varProjecto As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDataNota As Date)
        Dim item As New MatriculaAlunoPAP()

        item.Pk_MatriculaAlunoPAP = varPk_MatriculaAlunoPAP

        item.Fk_Turma = varFk_Turma

        item.Fk_Aluno = varFk_Aluno

        item.Fk_ProfessorOrientador = varFk_ProfessorOrientador

        item.Projecto = varProjecto

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DataNota = varDataNota

        ' The parameterless constructor marked the item new; without this reset, Save would try an
        ' insert instead of an update keyed by Pk_MatriculaAlunoPAP.
        item.IsNew = False

        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Each typed accessor reads the schema by position, so these indexes must follow the order in
    ''' which GetTableSchema adds its columns. Inserting or reordering a column there shifts every
    ''' index after it.
    ''' </summary>
    Public Shared ReadOnly Property Pk_MatriculaAlunoPAPColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ProfessorOrientadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property ProjectoColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DataNotaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' The shared strings are the exact database column names, such as "PK_MatriculaAlunoPAP",
    ''' whose casing differs from the property names. They are the keys every property passes to
    ''' GetColumnValue and SetColumnValue.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field meets
        ''' that rule while the real content is shared.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_MatriculaAlunoPAP As String = "PK_MatriculaAlunoPAP"
        Public Shared Fk_Turma As String = "FK_Turma"
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared Fk_ProfessorOrientador As String = "FK_ProfessorOrientador"
        Public Shared Projecto As String = "Projecto"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DataNota As String = "DataNota"
    End Structure

#End Region

End Class

''' <summary>
''' Strongly-typed collection for the MatriculaAlunoPAPJuri class.
''' </summary>
<Serializable()> _
Public Class MatriculaAlunoPAPJuriCollection
    Inherits ActiveList(Of MatriculaAlunoPAPJuri, MatriculaAlunoPAPJuriCollection)

    ''' <summary>
    ''' Starts empty; items are added through the inherited ActiveList members before Filter is
    ''' called.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters the list in place against the conditions held in wheres and keeps an item only if it
    ''' meets every condition. For example, with one condition Fk_Aluno = 5, items whose Fk_Aluno is
    ''' 5 stay and all others are removed.
    ''' </summary>
    Public Function Filter() As MatriculaAlunoPAPJuriCollection
        ' Walks from the last index down to 0, so removing the current item does not shift any
        ' item that has not yet been visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MatriculaAlunoPAPJuri = Me(i)
            For Each wh As Where In wheres
                Dim shouldRemove As Boolean = False
                ' The condition's column name is matched against a .NET property name on the item,
                ' ignoring case, so it must name a property, not necessarily a database column.
                Dim pi As PropertyInfo = item.GetType().GetProperty(wh.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                ' Only Equals comparisons can remove an item; a condition with any other
                ' comparison leaves shouldRemove False and so keeps the item.
                If pi.CanRead Then
                    Dim colValue As Object = pi.GetValue(item, Nothing)
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            ' Uses Object.Equals, so the parameter must have the property's own
                            ' type: an Integer property holding 5 does not equal a Long 5, and the
                            ' item would be removed.
                            If Not colValue.Equals(wh.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                ' Once one condition fails, the item is gone, so Exit For skips its remaining
                ' conditions and moves on to the next index.
                If shouldRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same list it changed, not a copy, so the caller's collection has already
        ' lost the removed items.
        Return Me
    End Function

End Class
End Namespace
