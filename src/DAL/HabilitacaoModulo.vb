' Maps the dbo M_HabilitacaoModulo table to an active-record class and a matching list type, both
' built on SubSonic. The record class builds its table schema once, lazily, and registers it with
' the SubSonicProvider data service. Every typed property then reads and writes through
' GetColumnValue and SetColumnValue, keyed by the names in the Columns structure. Nullable columns
' appear as plain values with a fallback when NULL, plus a companion HasValue flag that can read
' or force the NULL state. Static Insert and Update helpers fill a fresh record from arguments and
' save it under the current user's name. The collection adds an in-memory equality filter over
' records already loaded.
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the HabilitacaoModulo class.
''' </summary>
<Serializable()> _
Public Class HabilitacaoModuloCollection
    Inherits SubSonic.ActiveList(Of HabilitacaoModulo, HabilitacaoModuloCollection)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>HabilitacaoModuloCollection</returns>
    Public Function Filter() As HabilitacaoModuloCollection
        ' Walks from the last index down to the first, so removing the current item only shifts
        ' positions already visited; a forward loop would skip the element that slides into the
        ' removed slot.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As HabilitacaoModulo = Me(i)
            ' An item stays only if no criterion in wheres removes it; with no criteria the
            ' collection comes back unchanged.
            For Each wt As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                ' The criterion's column name is looked up by reflection as a public property name
                ' of the record, so it has to name a property of HabilitacaoModulo, ignoring case.
                Dim pi As System.Reflection.PropertyInfo = item.GetType.GetProperty(wt.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                ' CanRead is checked before reading, so a write-only property leaves the item in
                ' place.
                If pi.CanRead Then
                    ' Nothing as the index argument reads an ordinary, non-indexed property.
                    Dim propValue As Object = pi.GetValue(item, Nothing)
                    ' Only Equals criteria can remove an item; any other comparison falls through
                    ' with remove still False, so the item stays. Equality uses the boxed value's
                    ' Equals, so the types must match as well: an Int32 property holding 5 does
                    ' not equal a Long parameter holding 5, and that item is removed.
                    Select Case wt.Comparison
                        Case SubSonic.Comparison.Equals
                            If Not propValue.Equals(wt.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' The item is already gone, so no further criteria are checked against it.
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, trimmed in place, so calls can be chained; no copy is made.
        Return Me
    End Function
End Class
''' <summary>
''' This is an ActiveRecord class which wraps the M_HabilitacaoModulo table.
''' </summary>
<Serializable()> _
Public Class HabilitacaoModulo
    Inherits SubSonic.ActiveRecord(Of HabilitacaoModulo)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Ensures the shared schema exists first, then applies SetDefaults, then flags the instance as
    ''' new.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        Me.MarkNew()
    End Sub

    ''' <summary>
    ''' Skips SetDefaults. When useDatabaseDefaults is True, ForceDefaults is applied instead;
    ''' otherwise columns stay as the base class leaves them.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            Me.ForceDefaults()
        End If
        Me.MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are applied before LoadByKey, which loads the row whose primary key equals keyID.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column; columnName is expected to be one of the names in the Columns
    ''' structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        Me.LoadByParam(columnName, columnValue)
    End Sub

#End Region
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Called at the top of every constructor, so the shared schema exists before any column value
    ''' is touched.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on demand for callers that reach it before any instance is constructed,
    ''' such as CreateQuery or the typed column accessors.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()
        ' The IsSchemaInitialized guard lets the build run once; later calls do nothing.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New SubSonic.TableSchema.Table("M_HabilitacaoModulo", SubSonic.TableType.Table, SubSonic.DataService.GetInstance("SubSonicProvider"))
            ' The table is bound to the provider registered as SubSonicProvider and sits in the
            ' dbo schema. Columns are added in the order below, and the typed column accessors at
            ' the end depend on that order.
            schema.Columns = New SubSonic.TableSchema.TableColumnCollection
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_HabilitacaoModulo As New SubSonic.TableSchema.TableColumn(schema)
            ' Index 0. This is the identity key: AutoIncrement is True and it is not nullable, so
            ' Insert takes no argument for it.
            colvarPk_HabilitacaoModulo.ColumnName = "PK_HabilitacaoModulo"
            colvarPk_HabilitacaoModulo.DataType = System.Data.DbType.Int32
            colvarPk_HabilitacaoModulo.MaxLength = 0
            colvarPk_HabilitacaoModulo.AutoIncrement = True
            colvarPk_HabilitacaoModulo.IsNullable = False
            colvarPk_HabilitacaoModulo.IsPrimaryKey = True
            colvarPk_HabilitacaoModulo.IsForeignKey = False
            colvarPk_HabilitacaoModulo.IsReadOnly = False

            schema.Columns.Add(colvarPk_HabilitacaoModulo)

            Dim colvarFk_HabilitacaoDisciplina As New SubSonic.TableSchema.TableColumn(schema)
            ' Index 1. Int32 and nullable. Despite the FK prefix, IsForeignKey is False here, as
            ' it is for every column in this schema.
            colvarFk_HabilitacaoDisciplina.ColumnName = "FK_HabilitacaoDisciplina"
            colvarFk_HabilitacaoDisciplina.DataType = System.Data.DbType.Int32
            colvarFk_HabilitacaoDisciplina.MaxLength = 0
            colvarFk_HabilitacaoDisciplina.AutoIncrement = False
            colvarFk_HabilitacaoDisciplina.IsNullable = True
            colvarFk_HabilitacaoDisciplina.IsPrimaryKey = False
            colvarFk_HabilitacaoDisciplina.IsForeignKey = False
            colvarFk_HabilitacaoDisciplina.IsReadOnly = False

            schema.Columns.Add(colvarFk_HabilitacaoDisciplina)

            Dim colvarFk_ModuloCurricular As New SubSonic.TableSchema.TableColumn(schema)
            colvarFk_ModuloCurricular.ColumnName = "FK_ModuloCurricular"
            colvarFk_ModuloCurricular.DataType = System.Data.DbType.Int32
            colvarFk_ModuloCurricular.MaxLength = 0
            colvarFk_ModuloCurricular.AutoIncrement = False
            colvarFk_ModuloCurricular.IsNullable = True
            colvarFk_ModuloCurricular.IsPrimaryKey = False
            colvarFk_ModuloCurricular.IsForeignKey = False
            colvarFk_ModuloCurricular.IsReadOnly = False

            schema.Columns.Add(colvarFk_ModuloCurricular)

            Dim colvarNomeModulo As New SubSonic.TableSchema.TableColumn(schema)
            colvarNomeModulo.ColumnName = "NomeModulo"
            ' AnsiString is the DbType for non-Unicode text; MaxLength 255 is the length declared
            ' for this column.
            colvarNomeModulo.DataType = System.Data.DbType.AnsiString
            colvarNomeModulo.MaxLength = 255
            colvarNomeModulo.AutoIncrement = False
            colvarNomeModulo.IsNullable = True
            colvarNomeModulo.IsPrimaryKey = False
            colvarNomeModulo.IsForeignKey = False
            colvarNomeModulo.IsReadOnly = False

            schema.Columns.Add(colvarNomeModulo)

            Dim colvarNotaModulo As New SubSonic.TableSchema.TableColumn(schema)
            colvarNotaModulo.ColumnName = "NotaModulo"
            colvarNotaModulo.DataType = System.Data.DbType.AnsiString
            colvarNotaModulo.MaxLength = 255
            colvarNotaModulo.AutoIncrement = False
            colvarNotaModulo.IsNullable = True
            colvarNotaModulo.IsPrimaryKey = False
            colvarNotaModulo.IsForeignKey = False
            colvarNotaModulo.IsReadOnly = False

            schema.Columns.Add(colvarNotaModulo)

            Dim colvarDataNotaModulo As New SubSonic.TableSchema.TableColumn(schema)
            colvarDataNotaModulo.ColumnName = "DataNotaModulo"
            ' Nullable DateTime; its property returns a fixed fallback DateTime when the column is
            ' NULL.
            colvarDataNotaModulo.DataType = System.Data.DbType.DateTime
            colvarDataNotaModulo.MaxLength = 0
            colvarDataNotaModulo.AutoIncrement = False
            colvarDataNotaModulo.IsNullable = True
            colvarDataNotaModulo.IsPrimaryKey = False
            colvarDataNotaModulo.IsForeignKey = False
            colvarDataNotaModulo.IsReadOnly = False

            schema.Columns.Add(colvarDataNotaModulo)

            Dim colvarRegistoManual As New SubSonic.TableSchema.TableColumn(schema)
            colvarRegistoManual.ColumnName = "RegistoManual"
            ' Nullable Boolean, so the column has three states: True, False and NULL.
            colvarRegistoManual.DataType = System.Data.DbType.Boolean
            colvarRegistoManual.MaxLength = 0
            colvarRegistoManual.AutoIncrement = False
            colvarRegistoManual.IsNullable = True
            colvarRegistoManual.IsPrimaryKey = False
            colvarRegistoManual.IsForeignKey = False
            colvarRegistoManual.IsReadOnly = False

            schema.Columns.Add(colvarRegistoManual)

            Dim colvarFk_Ano As New SubSonic.TableSchema.TableColumn(schema)
            colvarFk_Ano.ColumnName = "FK_Ano"
            colvarFk_Ano.DataType = System.Data.DbType.Int32
            colvarFk_Ano.MaxLength = 0
            colvarFk_Ano.AutoIncrement = False
            colvarFk_Ano.IsNullable = True
            colvarFk_Ano.IsPrimaryKey = False
            colvarFk_Ano.IsForeignKey = False
            colvarFk_Ano.IsReadOnly = False

            schema.Columns.Add(colvarFk_Ano)

            Dim colvarAno As New SubSonic.TableSchema.TableColumn(schema)
            ' Ano is a text column kept next to the Int32 FK_Ano column; nothing here links the
            ' two.
            colvarAno.ColumnName = "Ano"
            colvarAno.DataType = System.Data.DbType.AnsiString
            colvarAno.MaxLength = 255
            colvarAno.AutoIncrement = False
            colvarAno.IsNullable = True
            colvarAno.IsPrimaryKey = False
            colvarAno.IsForeignKey = False
            colvarAno.IsReadOnly = False

            schema.Columns.Add(colvarAno)

            ' The Created, Modified and Deleted columns are ordinary nullable columns in this
            ' schema, set through their properties and the Insert and Update arguments.
            Dim colvarCreatedOn As New SubSonic.TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = System.Data.DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False

            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New SubSonic.TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = System.Data.DbType.AnsiString
            ' MaxLength is 250 here and on the other By columns, not 255 as on the other text
            ' columns.
            colvarCreatedBy.MaxLength = 250
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False

            schema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New SubSonic.TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = System.Data.DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False

            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New SubSonic.TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = System.Data.DbType.AnsiString
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As New SubSonic.TableSchema.TableColumn(schema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = System.Data.DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False

            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New SubSonic.TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = System.Data.DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False

            schema.Columns.Add(colvarDeletedBy)

            ' BaseSchema is assigned before registration. AddSchema then makes the table known to
            ' the provider under the name M_HabilitacaoModulo.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            SubSonic.DataService.Providers("SubSonicProvider").AddSchema("M_HabilitacaoModulo", schema)
        End If
    End Sub
#End Region
#Region "Query Creator"
    ''' <summary>
    ''' Reading Schema here triggers the schema build if no instance has been created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As SubSonic.Query
        Return New SubSonic.Query(Schema)
    End Function
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column-name constants that every property getter and setter uses as keys. Each string must
    ''' match a ColumnName set in GetTableSchema, or the lookup targets a different column.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and this field meets
        ''' that rule. Otherwise the structure only holds the shared names.
        ''' </summary>
        Dim x As Int32
        Public Shared Pk_HabilitacaoModulo As String = "PK_HabilitacaoModulo"
        Public Shared Fk_HabilitacaoDisciplina As String = "FK_HabilitacaoDisciplina"
        Public Shared Fk_ModuloCurricular As String = "FK_ModuloCurricular"
        Public Shared NomeModulo As String = "NomeModulo"
        Public Shared NotaModulo As String = "NotaModulo"
        Public Shared DataNotaModulo As String = "DataNotaModulo"
        Public Shared RegistoManual As String = "RegistoManual"
        Public Shared Fk_Ano As String = "FK_Ano"
        Public Shared Ano As String = "Ano"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region

#Region "Properties"

    ''' <summary>
    ''' The key is read directly as Int32 with no NULL handling, since the column is not nullable.
    ''' XmlAttribute writes it as an attribute of the element when serialized.
    ''' </summary>
    <XmlAttribute("Pk_HabilitacaoModulo")> _
    Public Property Pk_HabilitacaoModulo() As Integer
        Get
            Return GetColumnValue(Of Int32)(Columns.Pk_HabilitacaoModulo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_HabilitacaoModulo, value)
        End Set
    End Property

    <XmlAttribute("Fk_HabilitacaoDisciplina")> _
    Public Property Fk_HabilitacaoDisciplina() As Integer
        Get
            ' A NULL column reads back as 0, so a NULL key and a stored 0 look the same unless
            ' Fk_HabilitacaoDisciplinaHasValue is checked.
            Dim varFk_HabilitacaoDisciplina As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_HabilitacaoDisciplina)
            If (Not varFk_HabilitacaoDisciplina.HasValue) Then
                Return 0
            Else
                Return varFk_HabilitacaoDisciplina
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter stores a value and never NULL; clearing the column goes through the
            ' HasValue property set to False.
            SetColumnValue(Columns.Fk_HabilitacaoDisciplina, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this derived flag out of serialized output.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_HabilitacaoDisciplinaHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_HabilitacaoDisciplina).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_HabilitacaoDisciplina As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_HabilitacaoDisciplina)
            ' Three cases. False writes NULL. True on a NULL column stores 0, so the getter still
            ' returns 0 but HasValue now reads True. True on a column that already has a value
            ' changes nothing. Example: NULL column, set True, stored 0; set True again, still 0.
            If (Not value) Then
                SetColumnValue(Columns.Fk_HabilitacaoDisciplina, Nothing)
            ElseIf (value And (Not varFk_HabilitacaoDisciplina.HasValue)) Then
                SetColumnValue(Columns.Fk_HabilitacaoDisciplina, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_ModuloCurricular")> _
    Public Property Fk_ModuloCurricular() As Integer
        Get
            ' Same NULL-to-0 mapping as Fk_HabilitacaoDisciplina.
            Dim varFk_ModuloCurricular As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_ModuloCurricular)
            If (Not varFk_ModuloCurricular.HasValue) Then
                Return 0
            Else
                Return varFk_ModuloCurricular
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_ModuloCurricular, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ModuloCurricularHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_ModuloCurricular).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_ModuloCurricular As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_ModuloCurricular)
            ' Same three cases as Fk_HabilitacaoDisciplinaHasValue: False stores NULL, True on
            ' NULL stores 0, and True on an existing value keeps it.
            If (Not value) Then
                SetColumnValue(Columns.Fk_ModuloCurricular, Nothing)
            ElseIf (value And (Not varFk_ModuloCurricular.HasValue)) Then
                SetColumnValue(Columns.Fk_ModuloCurricular, 0)
            End If
        End Set
    End Property

    <XmlAttribute("NomeModulo")> _
    Public Property NomeModulo() As String
        Get
            ' Reference-typed, so it has no fallback value and no companion HasValue property.
            Return GetColumnValue(Of String)(Columns.NomeModulo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeModulo, value)
        End Set
    End Property

    <XmlAttribute("NotaModulo")> _
    Public Property NotaModulo() As String
        Get
            ' Stored as text up to 255 characters per the schema, not as a number.
            Return GetColumnValue(Of String)(Columns.NotaModulo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NotaModulo, value)
        End Set
    End Property

    <XmlAttribute("DataNotaModulo")> _
    Public Property DataNotaModulo() As DateTime
        Get
            ' A NULL date reads back as the fixed fallback DateTime built on the next lines.
            ' DataNotaModuloHasValue also stores that value when forced to True, so test the flag
            ' rather than comparing against the fallback.
            Dim varDataNotaModulo As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaModulo)
            If (Not varDataNotaModulo.HasValue) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varDataNotaModulo
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataNotaModulo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataNotaModuloHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaModulo).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varDataNotaModulo As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNotaModulo)
            ' False writes NULL. True on a NULL column writes the same fallback DateTime the
            ' getter returns, so reads do not change but the row now holds a real value.
            If (Not value) Then
                SetColumnValue(Columns.DataNotaModulo, Nothing)
            ElseIf (value And (Not varDataNotaModulo.HasValue)) Then
                SetColumnValue(Columns.DataNotaModulo, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("RegistoManual")> _
    Public Property RegistoManual() As Boolean
        Get
            ' NULL reads as False, which looks the same as a stored False unless
            ' RegistoManualHasValue is checked.
            Dim varRegistoManual As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual)
            If (Not varRegistoManual.HasValue) Then
                Return False
            Else
                Return varRegistoManual
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.RegistoManual, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property RegistoManualHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varRegistoManual As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual)
            ' True on a NULL column stores False, matching what the getter already returned.
            If (Not value) Then
                SetColumnValue(Columns.RegistoManual, Nothing)
            ElseIf (value And (Not varRegistoManual.HasValue)) Then
                SetColumnValue(Columns.RegistoManual, False)
            End If
        End Set
    End Property

    <XmlAttribute("Fk_Ano")> _
    Public Property Fk_Ano() As Integer
        Get
            ' NULL reads as 0, as with the other Int32 columns.
            Dim varFk_Ano As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Ano)
            If (Not varFk_Ano.HasValue) Then
                Return 0
            Else
                Return varFk_Ano
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Ano, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_AnoHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Ano).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_Ano As Nullable(Of Int32) = GetColumnValue(Of Nullable(Of Int32))(Columns.Fk_Ano)
            ' False stores NULL; True on NULL stores 0; True on a value leaves it.
            If (Not value) Then
                SetColumnValue(Columns.Fk_Ano, Nothing)
            ElseIf (value And (Not varFk_Ano.HasValue)) Then
                SetColumnValue(Columns.Fk_Ano, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Ano")> _
    Public Property Ano() As String
        Get
            ' Kept as entered text, separate from the Int32 Fk_Ano property.
            Return GetColumnValue(Of String)(Columns.Ano)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Ano, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' Uses the same fallback DateTime as DataNotaModulo when NULL.
            Dim varCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If (Not varCreatedOn.HasValue) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varCreatedOn
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varCreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' Same three cases as the other date flags: NULL, fallback DateTime, or unchanged.
            If (Not value) Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf (value And (Not varCreatedOn.HasValue)) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Text up to 250 characters per the schema.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            ' NULL reads as the shared fallback DateTime.
            Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If (Not varModifiedOn.HasValue) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varModifiedOn
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' False stores NULL; True on NULL stores the fallback DateTime.
            If (Not value) Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf (value And (Not varModifiedOn.HasValue)) Then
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

    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn() As DateTime
        Get
            ' NULL reads as the shared fallback DateTime, so an unset deletion date is returned as
            ' that value, not as Nothing.
            Dim varDeletedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If (Not varDeletedOn.HasValue) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varDeletedOn
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn).HasValue
        End Get
        Set(ByVal value As Boolean)
            Dim varDeletedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            ' False stores NULL; True on NULL stores the fallback DateTime; True on a value leaves
            ' it.
            If (Not value) Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf (value And (Not varDeletedOn.HasValue)) Then
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy() As String
        Get
            ' Text up to 250 characters per the schema.
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property

#End Region

#Region "Methods"

#Region "Insert"
    ''' <summary>
    ''' Builds a new record from the arguments and saves it. Every nullable column gets a concrete
    ''' value through the typed setters, so this helper never writes NULL: passing 0 for varFk_Ano
    ''' stores 0. The key is not an argument because the column is auto-increment.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_HabilitacaoDisciplina As Integer, ByVal varFk_ModuloCurricular As Integer, ByVal varNomeModulo As String, ByVal varNotaModulo As String, ByVal varDataNotaModulo As DateTime, ByVal varRegistoManual As Boolean, ByVal varFk_Ano As Integer, ByVal varAno As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        ' The parameterless constructor applies defaults and flags the record new before the
        ' fields are assigned.
        Dim item As New HabilitacaoModulo()

        item.Fk_HabilitacaoDisciplina = varFk_HabilitacaoDisciplina
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        item.NomeModulo = varNomeModulo
        item.NotaModulo = varNotaModulo
        item.DataNotaModulo = varDataNotaModulo
        item.RegistoManual = varRegistoManual
        item.Fk_Ano = varFk_Ano
        item.Ano = varAno
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy

        ' The name passed to Save comes from the current web request's user when one exists, and
        ' from the thread's principal otherwise.
        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Update"
    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_HabilitacaoModulo with the arguments,
    ''' without reading the row first. CreatedOn and the other audit columns are replaced as well,
    ''' so callers pass their current values to keep them.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_HabilitacaoModulo As Integer, ByVal varFk_HabilitacaoDisciplina As Integer, ByVal varFk_ModuloCurricular As Integer, ByVal varNomeModulo As String, ByVal varNotaModulo As String, ByVal varDataNotaModulo As DateTime, ByVal varRegistoManual As Boolean, ByVal varFk_Ano As Integer, ByVal varAno As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        ' Built with the parameterless constructor, so it starts flagged as new, like the record
        ' in Insert.
        Dim item As New HabilitacaoModulo()

        item.Pk_HabilitacaoModulo = varPk_HabilitacaoModulo
        item.Fk_HabilitacaoDisciplina = varFk_HabilitacaoDisciplina
        item.Fk_ModuloCurricular = varFk_ModuloCurricular
        item.NomeModulo = varNomeModulo
        item.NotaModulo = varNotaModulo
        item.DataNotaModulo = varDataNotaModulo
        item.RegistoManual = varRegistoManual
        item.Fk_Ano = varFk_Ano
        item.Ano = varAno
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy

        ' The record was built in memory rather than loaded, so it starts flagged new. Clearing
        ' IsNew makes Save treat it as an existing row matched by its key.
        item.IsNew = False

        ' Same choice of user name as Insert.
        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' Typed accessors return schema columns by position, in the order of the Add calls in
    ''' GetTableSchema: index 0 is PK_HabilitacaoModulo, 5 is DataNotaModulo and 14 is DeletedBy.
    ''' Reordering or inserting a column there shifts every later index here.
    ''' </summary>
    Public Shared ReadOnly Property Pk_HabilitacaoModuloColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_HabilitacaoDisciplinaColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_ModuloCurricularColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property NomeModuloColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NotaModuloColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property DataNotaModuloColumn() As SubSonic.TableSchema.TableColumn
        Get
            ' Index 5, the sixth column added, DataNotaModulo.
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property RegistoManualColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_AnoColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property AnoColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As SubSonic.TableSchema.TableColumn
        Get
            ' Index 9, the tenth column added, CreatedOn.
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedOnColumn() As SubSonic.TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As SubSonic.TableSchema.TableColumn
        Get
            ' Index 14, the last of the fifteen columns added in GetTableSchema.
            Return Schema.Columns(14)
        End Get
    End Property

#End Region


End Class
End Namespace
