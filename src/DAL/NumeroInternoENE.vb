' Maps rows of the C_NumeroInternoENE table, which carries creation and modification audit
' columns, and adds a collection type that can narrow an already loaded list in memory. The record
' class builds the shared schema once in its constructors, then applies defaults or loads a row.
' Its properties read and write columns by the database names held in Columns. Null integer
' columns read as 0 and null date columns read as a fixed placeholder date, with HasValue
' properties to tell those apart from real values. NumeroInternoENECollection.Filter walks the
' list and removes items that fail an equality condition in the collection's wheres.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Reflection

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization


Namespace DAL
''' <summary>
''' Collection for the NumeroInternoENE class.
''' </summary>
<Serializable()> _
Public Class NumeroInternoENECollection
    Inherits ActiveList(Of NumeroInternoENE, NumeroInternoENECollection)

#Region "Filtros/Constructor"
    ''' <summary>
    ''' Applies the collection's Where conditions to the items already in memory and removes the
    ''' ones that do not match. It works in place and returns the same instance, so calls can be
    ''' chained. An item stays only if it passes every Equals condition.
    ''' </summary>
    Public Function Filter() As NumeroInternoENECollection
        ' The loop walks from the last index down, so removing item i does not shift indexes still
        ' to be visited. A forward loop would skip the item after each removal.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As NumeroInternoENE = Me(i)
            For Each [where] As Where In wheres
                Dim remove As Boolean = False

                ' ColumnName is looked up as a public property of the item, ignoring case, so the
                ' property spelling, e.g. Fk_Aluno, and the database name FK_Aluno held in
                ' Columns both match.
                Dim prop As PropertyInfo = item.GetType().GetProperty([where].ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                ' Only readable properties are compared. For a property that cannot be read,
                ' remove stays False.
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Comparison.Equals is acted on. Any other comparison leaves remove
                    ' False, so such a condition never drops an item.
                    Select Case [where].Comparison
                    Case Comparison.Equals
                        ' Object.Equals accepts Nothing on either side and compares boxed values
                        ' by type as well as by value. For example, an Fk_Aluno of 5 matches a
                        ' ParameterValue of 5 only if that parameter is also an Integer, not a
                        ' Long. A null FK_Aluno reads as 0, so a ParameterValue of Nothing does
                        ' not match it.
                        If Not Object.Equals(val, [where].ParameterValue) Then remove = True
                    End Select
                End If

                ' One failed condition is enough to remove the item. Exit For leaves the wheres
                ' loop, so the removed item is not tested again.
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
#End Region
End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_NumeroInternoENE table.
''' </summary>
<Serializable()> _
Public Class NumeroInternoENE
    Inherits ActiveRecord(Of NumeroInternoENE)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' The schema is built first and defaults are applied next. MarkNew comes last so that a later
    ''' Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
    ' end Sub

    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        ' With useDatabaseDefaults False no defaults are applied at all. With True, ForceDefaults
        ' replaces SetDefaults.
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If ' end If
        MarkNew()
    End Sub
    ' end Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    ' end Sub

    Public Sub New(ByVal keyID As Object)
        ' Loads the row whose PK_NumeroInternoEnes equals keyID.
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ' end Sub

    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        ' columnName is a database column name, such as Columns.Codigo.
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    ' end Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Every constructor calls this before touching columns.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    ' end Sub

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Lets shared members use the schema before any instance exists.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            ' end If 
            Return BaseSchema
        End Get
    End Property
    ' end Property

    Private Shared Sub GetTableSchema()
        ' Builds the eight column definitions only while the schema is not yet initialized. The
        ' order of the Add calls fixes the indexes 0 to 7 used by the Column properties.
        If (Not IsSchemaInitialized) Then
            Dim schema As TableSchema.Table = New TableSchema.Table("C_NumeroInternoENE", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            Dim colvarPk_NumeroInternoEnes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)

            colvarPk_NumeroInternoEnes.ColumnName = "PK_NumeroInternoEnes"
            colvarPk_NumeroInternoEnes.DataType = DbType.Int32
            colvarPk_NumeroInternoEnes.MaxLength = 0
            ' The key is generated by the database, so Insert leaves it unset.
            colvarPk_NumeroInternoEnes.AutoIncrement = True
            colvarPk_NumeroInternoEnes.IsNullable = False
            colvarPk_NumeroInternoEnes.IsPrimaryKey = True
            colvarPk_NumeroInternoEnes.IsForeignKey = False
            colvarPk_NumeroInternoEnes.IsReadOnly = False
            schema.Columns.Add(colvarPk_NumeroInternoEnes)
            Dim colvarFk_Aluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)

            colvarFk_Aluno.ColumnName = "FK_Aluno"
            colvarFk_Aluno.DataType = DbType.Int32
            colvarFk_Aluno.MaxLength = 0
            colvarFk_Aluno.AutoIncrement = False
            colvarFk_Aluno.IsNullable = True
            colvarFk_Aluno.IsPrimaryKey = False
            ' FK_Aluno is not flagged as a foreign key in this schema, so no related table is
            ' named for it.
            colvarFk_Aluno.IsForeignKey = False
            colvarFk_Aluno.IsReadOnly = False
            schema.Columns.Add(colvarFk_Aluno)
            Dim colvarCodigo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)

            colvarCodigo.ColumnName = "Codigo"
            colvarCodigo.DataType = DbType.AnsiString
            ' Codigo, CreatedBy and ModifiedBy are all nullable ANSI strings of at most 50
            ' characters.
            colvarCodigo.MaxLength = 50
            colvarCodigo.AutoIncrement = False
            colvarCodigo.IsNullable = True
            colvarCodigo.IsPrimaryKey = False
            colvarCodigo.IsForeignKey = False
            colvarCodigo.IsReadOnly = False
            schema.Columns.Add(colvarCodigo)
            Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)

            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.Int32
            colvarAnoLectivo.MaxLength = 0
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = True
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False
            schema.Columns.Add(colvarAnoLectivo)
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)

            colvarCreatedOn.ColumnName = "CreatedOn"
            ' CreatedOn and ModifiedOn are nullable DateTime columns. The property getters below
            ' describe how null is reported.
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
            ' The schema is stored before registration, so Schema returns it from here on. The
            ' provider keeps it under the table name for later queries.
            BaseSchema = schema
            DataService.Providers("SubSonicProvider").AddSchema("C_NumeroInternoENE", schema)
        End If
    End Sub
    ' end Sub

    Public Shared Function CreateQuery() As Query
        ' Going through Schema guarantees that the definition exists before the Query is built.
        Return New Query(Schema)
    End Function
    ' end Function
#End Region

#Region "Props"
    <XmlAttribute("Pk_NumeroInternoEnes")> _
    Public Property Pk_NumeroInternoEnes() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_NumeroInternoEnes)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_NumeroInternoEnes, value)
        End Set
    End Property

    <XmlAttribute("Fk_Aluno")> _
    Public Property Fk_Aluno As Integer
        Get
            ' A null FK_Aluno becomes Nothing converted to Integer, i.e. 0. Use Fk_AlunoHasValue
            ' to tell null from a stored 0.
            Dim num As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_Aluno)
            If (Not num.HasValue()) Then
                Return Nothing
            Else
                Return num.Value()
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Aluno, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_AlunoHasValue() As Boolean
        Get
            If GetColumnValue(Of Int32?)(Columns.Fk_Aluno).HasValue() Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False writes null. True on a null column writes 0. True on a non-null value, e.g.
            ' 42, keeps it.
            Dim valueInDb As Int32? = GetColumnValue(Of Int32?)(Columns.Fk_Aluno)
            If (Not value) Then
                SetColumnValue(Columns.Fk_Aluno, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.Fk_Aluno, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Codigo")> _
    Public Property Codigo As String
        Get
            Return GetColumnValue(Of String)(Columns.Codigo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Codigo, value)
        End Set
    End Property

    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo As Integer
        Get
            ' Same null-as-0 reading as Fk_Aluno.
            Dim num As Int32? = GetColumnValue(Of Int32?)(Columns.AnoLectivo)
            If (Not num.HasValue()) Then
                Return Nothing
            Else
                Return num.Value()
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property AnoLectivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Int32?)(Columns.AnoLectivo).HasValue() Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same three cases as Fk_AlunoHasValue.
            Dim valueInDb As Int32? = GetColumnValue(Of Int32?)(Columns.AnoLectivo)
            If (Not value) Then
                SetColumnValue(Columns.AnoLectivo, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.AnoLectivo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim dto As DateTime?
            dto = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not dto.HasValue() Then
                ' A null CreatedOn is reported as this fixed placeholder date. Callers must check
                ' CreatedOnHasValue, or compare against this date, to detect an empty column.
                Return New DateTime(1900, 1, 1)
            End If ' end If 
            Return dto.Value()
        End Get
        Set(ByVal value As DateTime)
            ' Always writes a concrete date. Clearing to null goes through CreatedOnHasValue =
            ' False.
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ' end Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue() Then
                Return True
            End If ' end If 
            Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As DateTime?
            ' False writes null. True on a null column writes the same placeholder date the getter
            ' returns for null, so the visible value stays the same but the column is no longer
            ' null. True on a date already set keeps it.
            valueInDb = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If (Not value) Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If ' end If 
        End Set
    End Property
    ' end Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
    ' end Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            Dim dto As DateTime?
            ' ModifiedOn follows the same placeholder rule as CreatedOn.
            dto = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not dto.HasValue() Then
                Return New DateTime(1900, 1, 1)
            End If ' end If 
            Return dto.Value()
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ' end Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue() Then
                Return True
            End If ' end If 
            Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As DateTime?
            ' Same three cases as CreatedOnHasValue.
            valueInDb = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If (Not value) Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf ((value And (Not valueInDb.HasValue()))) Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
            ' end If 
        End Set
    End Property
    ' end Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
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
    ''' Inserts one row from the arguments and leaves the key to the database. The audit columns
    ''' take whatever values are passed in. Integer and date fields always receive concrete values,
    ''' so this path stores no nulls in them; for example, varAnoLectivo = 0 stores 0.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varCodigo As String, ByVal varAnoLectivo As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As NumeroInternoENE = New NumeroInternoENE()
        item.Fk_Aluno = varFk_Aluno
        item.Codigo = varCodigo
        item.AnoLectivo = varAnoLectivo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' The user name for Save comes from the current web request when one exists, and otherwise
        ' from the thread's principal.
        If (Not (HttpContext.Current Is Nothing)) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    ' end Sub

    Public Shared Sub Update(ByVal varPk_NumeroInternoEnes As Integer, ByVal varFk_Aluno As Integer, ByVal varCodigo As String, ByVal varAnoLectivo As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' Builds a detached object from the arguments alone, without loading the stored row, so
        ' every column takes the value passed in, including CreatedOn and CreatedBy.
        Dim item As NumeroInternoENE = New NumeroInternoENE()
        item.Pk_NumeroInternoEnes = varPk_NumeroInternoEnes
        item.Fk_Aluno = varFk_Aluno
        item.Codigo = varCodigo
        item.AnoLectivo = varAnoLectivo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Clearing IsNew makes Save treat this as the existing row keyed by
        ' varPk_NumeroInternoEnes rather than insert a new one.
        item.IsNew = False
        If (Not (HttpContext.Current Is Nothing)) Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    ' end Sub
#End Region

#Region "Columns Struct"
    Public Shared ReadOnly Property Pk_NumeroInternoEnesColumn() As TableSchema.TableColumn
        Get
            ' Indexes 0 to 7 in these properties mirror the order of the Add calls in
            ' GetTableSchema.
            Return Schema.Columns(0)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    ' end Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    ' end Property

    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure needs at least one instance member, and x meets that
        ''' requirement.
        ''' </summary>
        Dim x As Integer

        ''' <summary>
        ''' These are database column names used by GetColumnValue and SetColumnValue. The PK_ and
        ''' FK_ prefixes are upper case in the database, unlike the property names.
        ''' </summary>
        Public Shared Pk_NumeroInternoEnes As String = "PK_NumeroInternoEnes"
        Public Shared Fk_Aluno As String = "FK_Aluno"
        Public Shared Codigo As String = "Codigo"
        Public Shared AnoLectivo As String = "AnoLectivo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region
End Class
End Namespace
