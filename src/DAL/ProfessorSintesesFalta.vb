Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Xml.Serialization

Imports SubSonic


Namespace DAL
#Region "ProfessorSinteseIntecalar"
'''<summary>
''' Controller class for P_ProfessorSinteseIntercalar
''' </summary>
<Serializable()> _
Public Class ProfessorSinteseIntercalar
    Inherits ActiveRecord(Of ProfessorSinteseIntercalar)

#Region "Default Settings"
    ''' <summary>
    ''' Creates an unsaved record whose column defaults come from SetDefaults. MarkNew runs last, so
    ''' a later Save inserts the row rather than updating it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
	
	''' <summary>
	''' Passing True takes the column defaults from ForceDefaults instead of SetDefaults. Passing
	''' False applies no defaults at all, so every column starts unset. The record is marked new in
	''' both cases.
	''' </summary>
	Public Sub New(useDatabaseDefaults As Boolean)
        SetSQLProps()
		If useDatabaseDefaults Then
			ForceDefaults()
		End If
		MarkNew()
    End Sub
	
	''' <summary>
	''' Wraps SetDefaults so the other constructors share a single default step before they load
	''' anything.
	''' </summary>
	Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the row whose primary key equals keyID. The schema is built first because LoadByKey
    ''' needs to know the key column.
    ''' </summary>
    Public Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a record by matching columnName against columnValue. Pass one of the Columns name
    ''' strings, because the schema holds only those names.
    ''' </summary>
    Public Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Ensures the shared schema exists. GetTableSchema returns at once after the first call, so
    ''' calling this from every constructor costs little.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
            GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first access when BaseSchema is still Nothing. Because of this, the
    ''' shared column accessors and CreateQuery work before any instance has been created.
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
    ''' Builds the table definition only once per process, using the IsSchemaInitialized guard. The
    ''' order in which columns are added fixes the positions that the shared column properties read
    ''' by index.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("P_ProfessorSinteseIntercalar", TableType.Table, DataService.GetInstance("SubSonicProvider"))

            ' The column collection has to exist before any TableColumn is added to it below.
            schema.Columns = New TableSchema.TableColumnCollection
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkProfessorSinteseIntercalar As New TableSchema.TableColumn(schema)
            ' The primary key is auto-increment, so the database assigns it on insert and Insert
            ' never sets it.
            colvarPkProfessorSinteseIntercalar.ColumnName = "PK_ProfessorSinteseIntercalar"
            colvarPkProfessorSinteseIntercalar.DataType = DbType.Int32
            colvarPkProfessorSinteseIntercalar.MaxLength = 0
            colvarPkProfessorSinteseIntercalar.AutoIncrement = True
            colvarPkProfessorSinteseIntercalar.IsNullable = False
            colvarPkProfessorSinteseIntercalar.IsPrimaryKey = True
            colvarPkProfessorSinteseIntercalar.IsForeignKey = False
            colvarPkProfessorSinteseIntercalar.IsReadOnly = False
            schema.Columns.Add(colvarPkProfessorSinteseIntercalar)

            Dim colvarFkSinteseIntercalarMomento As New TableSchema.TableColumn(schema)
            colvarFkSinteseIntercalarMomento.ColumnName = "FK_SinteseIntercalarMomento"
            colvarFkSinteseIntercalarMomento.DataType = DbType.AnsiString
            ' Declares this foreign-key-named column as an ANSI string of up to 100 characters,
            ' not an integer. IsForeignKey is also False, so no relation is declared for it.
            colvarFkSinteseIntercalarMomento.MaxLength = 100
            colvarFkSinteseIntercalarMomento.AutoIncrement = False
            colvarFkSinteseIntercalarMomento.IsNullable = True
            colvarFkSinteseIntercalarMomento.IsPrimaryKey = False
            colvarFkSinteseIntercalarMomento.IsForeignKey = False
            colvarFkSinteseIntercalarMomento.IsReadOnly = False
            schema.Columns.Add(colvarFkSinteseIntercalarMomento)

            Dim colvarFkLinhaMatricula As New TableSchema.TableColumn(schema)
            colvarFkLinhaMatricula.ColumnName = "FK_LinhaMatricula"
            colvarFkLinhaMatricula.DataType = DbType.Int32
            colvarFkLinhaMatricula.MaxLength = 0
            colvarFkLinhaMatricula.AutoIncrement = False
            colvarFkLinhaMatricula.IsNullable = True
            colvarFkLinhaMatricula.IsPrimaryKey = False
            colvarFkLinhaMatricula.IsForeignKey = False
            colvarFkLinhaMatricula.IsReadOnly = False
            schema.Columns.Add(colvarFkLinhaMatricula)

            Dim colvarDificuldade As New TableSchema.TableColumn(schema)
            colvarDificuldade.ColumnName = "Dificuldade"
            colvarDificuldade.DataType = DbType.AnsiString
            ' Integer.MaxValue is the way this schema declares an unbounded text column.
            ' Estrategia below uses the same setting.
            colvarDificuldade.MaxLength = Integer.MaxValue
            colvarDificuldade.AutoIncrement = False
            colvarDificuldade.IsNullable = True
            colvarDificuldade.IsPrimaryKey = False
            colvarDificuldade.IsForeignKey = False
            colvarDificuldade.IsReadOnly = False
            schema.Columns.Add(colvarDificuldade)

            Dim colvarEstrategia As New TableSchema.TableColumn(schema)
            colvarEstrategia.ColumnName = "Estrategia"
            colvarEstrategia.DataType = DbType.AnsiString
            colvarEstrategia.MaxLength = Integer.MaxValue
            colvarEstrategia.AutoIncrement = False
            colvarEstrategia.IsNullable = True
            colvarEstrategia.IsPrimaryKey = False
            colvarEstrategia.IsForeignKey = False
            colvarEstrategia.IsReadOnly = False
            schema.Columns.Add(colvarEstrategia)

            Dim colvarObservacoes As New TableSchema.TableColumn(schema)
            colvarObservacoes.ColumnName = "Observacoes"
            colvarObservacoes.DataType = DbType.AnsiString
            ' Unlike the two text columns above, Observacoes has a declared limit of 5000
            ' characters.
            colvarObservacoes.MaxLength = 5000
            colvarObservacoes.AutoIncrement = False
            colvarObservacoes.IsNullable = True
            colvarObservacoes.IsPrimaryKey = False
            colvarObservacoes.IsForeignKey = False
            colvarObservacoes.IsReadOnly = False
            schema.Columns.Add(colvarObservacoes)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 250
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schema.Columns.Add(colvarDeletedBy)

            ' BaseSchema is assigned before the schema is registered with the provider, so later
            ' reads of Schema get this instance. The registration makes the table known under its
            ' name to the SubSonicProvider data service.
            BaseSchema = schema
            DataService.Providers("SubSonicProvider").AddSchema("P_ProfessorSinteseIntercalar", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a new Query over this table. Going through Schema means the table definition is
    ''' built first if it does not exist yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"

    ''' <summary>
    ''' Reads the key as a non-nullable Integer. On a new record that has not been saved, no
    ''' database value has been assigned to it yet.
    ''' </summary>
    <XmlAttribute("Pk_ProfessorSinteseIntercalar")> _
    Public Property Pk_ProfessorSinteseIntercalar As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfessorSinteseIntercalar)
        End Get
        Set
            SetColumnValue(Columns.Pk_ProfessorSinteseIntercalar, Value)
        End Set
    End Property

    <XmlAttribute("Fk_SinteseIntercalarMomento")> _
    Public Property Fk_SinteseIntercalarMomento As String
        Get
            Return GetColumnValue(Of String)(Columns.Fk_SinteseIntercalarMomento)
        End Get
        Set
            SetColumnValue(Columns.Fk_SinteseIntercalarMomento, Value)
        End Set
    End Property

    <XmlAttribute("Fk_LinhaMatricula")> _
    Public Property Fk_LinhaMatricula As Integer
        Get
            ' A database null reads as 0. For example, a row with FK_LinhaMatricula null returns 0
            ' here, while Fk_LinhaMatriculaHasValue returns False.
            Dim v = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
            If Not v.HasValue Then
                Return 0
            Else
                Return v.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.Fk_LinhaMatricula, Value)
        End Set
    End Property
    ''' <summary>
    ''' Use this to tell a real 0 from a null, since the getter above returns 0 for both. It is
    ''' marked XmlIgnore, so it is not serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_LinhaMatriculaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(value As Boolean)
            Dim v = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
            ' Setting False stores Nothing in the column. Setting True on a null column stores 0.
            ' Setting True on a column that already has a value leaves that value as it is. For
            ' example, starting from null and setting True gives a value of 0 with HasValue True.
            If Not value Then
                SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)
            ElseIf value And Not v.HasValue Then
                SetColumnValue(Columns.Fk_LinhaMatricula, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Dificuldade")> _
    Public Property Dificuldade As String
        Get
            Return GetColumnValue(Of String)(Columns.Dificuldade)
        End Get
        Set
            SetColumnValue(Columns.Dificuldade, Value)
        End Set
    End Property

    <XmlAttribute("Estrategia")> _
    Public Property Estrategia As String
        Get
            Return GetColumnValue(Of String)(Columns.Estrategia)
        End Get
        Set
            SetColumnValue(Columns.Estrategia, Value)
        End Set
    End Property

    <XmlAttribute("Observacoes")> _
    Public Property Observacoes As String
        Get
            Return GetColumnValue(Of String)(Columns.Observacoes)
        End Get
        Set
            SetColumnValue(Columns.Observacoes, Value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not v.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return v.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.CreatedOn, Value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(value As Boolean)
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not v.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set
            SetColumnValue(Columns.CreatedBy, Value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            ' Works like CreatedOn: a null ModifiedOn reads as 1900-01-01.
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not v.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return v.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.ModifiedOn, Value)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as CreatedOnHasValue, applied to ModifiedOn.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(value As Boolean)
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not v.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set
            SetColumnValue(Columns.ModifiedBy, Value)
        End Set
    End Property

    <XmlAttribute("DeletedOn")> _
    Public Property DeletedOn As DateTime
        Get
            ' Works like CreatedOn: a null DeletedOn reads as 1900-01-01.
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If Not v.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return v.Value
            End If
        End Get
        Set
            SetColumnValue(Columns.DeletedOn, Value)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as CreatedOnHasValue, applied to DeletedOn.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DeletedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(value As Boolean)
            Dim v = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
            If Not value Then
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not v.HasValue Then
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set
            SetColumnValue(Columns.DeletedBy, Value)
        End Set
    End Property

#End Region

#Region "Inserts and Updates"
    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(varFk_SinteseIntercalarMomento As String, varFk_LinhaMatricula As Integer, varDificuldade As String, varEstrategia As String, varObservacoes As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' Builds a fresh record through the default constructor, so it is marked new and Save
        ' performs an insert. The key is not set here because the database generates it.
        Dim item As New ProfessorSinteseIntercalar()

        item.Fk_SinteseIntercalarMomento = varFk_SinteseIntercalarMomento

        item.Fk_LinhaMatricula = varFk_LinhaMatricula

        item.Dificuldade = varDificuldade

        item.Estrategia = varEstrategia

        item.Observacoes = varObservacoes

        ' The date parameters cannot be null, so every date column here receives a value. To store
        ' a null date, call Save on an instance after setting the matching HasValue property to
        ' False.
        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' Records the saving user. Inside a web request the name comes from the HTTP context user,
        ' and outside one it comes from the current thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub

    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(varPk_ProfessorSinteseIntercalar As Integer, varFk_SinteseIntercalarMomento As String, varFk_LinhaMatricula As Integer, varDificuldade As String, varEstrategia As String, varObservacoes As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String)
        ' Builds a record without loading the existing row, so every column value comes only from
        ' the arguments.
        Dim item As New ProfessorSinteseIntercalar()

        ' The key chooses which row the update targets.
        item.Pk_ProfessorSinteseIntercalar = varPk_ProfessorSinteseIntercalar

        item.Fk_SinteseIntercalarMomento = varFk_SinteseIntercalarMomento

        item.Fk_LinhaMatricula = varFk_LinhaMatricula

        item.Dificuldade = varDificuldade

        item.Estrategia = varEstrategia

        item.Observacoes = varObservacoes

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.DeletedOn = varDeletedOn

        item.DeletedBy = varDeletedBy

        ' Clearing IsNew makes Save update the row with this key instead of inserting a new one.
        item.IsNew = False

        ' Uses the same rule as Insert to choose the user name passed to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Shared Columns"
    ''' <summary>
    ''' These accessors return columns by position, 0 to 11, in the order GetTableSchema added them.
    ''' If columns are reordered there, these indexes must change with them.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfessorSinteseIntercalarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_SinteseIntercalarMomentoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property DificuldadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property EstrategiaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names used as keys by GetColumnValue and SetColumnValue. Each
    ''' string must equal the ColumnName given in GetTableSchema, including the PK_ and FK_
    ''' capitals.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field meets
        ''' that rule.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_ProfessorSinteseIntercalar As String = "PK_ProfessorSinteseIntercalar"
        Public Shared Fk_SinteseIntercalarMomento As String = "FK_SinteseIntercalarMomento"
        Public Shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
        Public Shared Dificuldade As String = "Dificuldade"
        Public Shared Estrategia As String = "Estrategia"
        Public Shared Observacoes As String = "Observacoes"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"

    End Structure
#End Region

End Class
#End Region
#Region "ProfessorSintesesFaltaCollection Collection"

''' <summary>
''' Strongly-typed collection for the ProfessorSintesesFalta class.
''' </summary>
<Serializable()> _
Public Class ProfessorSintesesFaltaCollection
    Inherits ActiveList(Of ProfessorSintesesFalta, ProfessorSintesesFaltaCollection)
    ''' <summary>
    ''' Filters the list in place against its wheres conditions and returns the same list, so the
    ''' call can be chained.
    ''' </summary>
    Public Function Filter() As ProfessorSintesesFaltaCollection
        ' The loop walks backwards, so removing the item at index i does not shift the items still
        ' waiting to be checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfessorSintesesFalta = Me(i)
            For Each src As Where In wheres
                Dim isMatch = False
                ' Finds the property that matches the condition's column name by reflection,
                ' ignoring case, on the item's public instance properties.
                Dim val = item.GetType().GetProperty(src.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If val.CanRead Then
                    Dim baseValue = val.GetValue(item, Nothing)
                    Select Case src.Comparison
                        Case Comparison.Equals
                            ' isMatch becomes True when the value differs from the parameter, and
                            ' such items are removed. For example, with a condition
                            ' Fk_LinhaMatricula equal to 5, an item holding 7 is removed and one
                            ' holding 5 is kept.
                            If Not baseValue.Equals(src.ParameterValue) Then
                                isMatch = True
                            End If
                        ' Comparisons other than Equals leave isMatch False, so they never remove
                        ' an item.
                        Case Else
                    End Select
                End If
                If isMatch Then
                    Me.Remove(item)
                    ' Once an item is removed, its remaining conditions are skipped, because there
                    ' is nothing left to decide for it.
                    Exit For
                End If
            Next
        Next
        ' Returns the list it was called on, with non-matching items already removed.
        Return Me
    End Function

End Class

#End Region

End Namespace
