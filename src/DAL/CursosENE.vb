' Maps the dbo.D_CursosENES table, through SubSonic's ActiveRecord base, to one object per row,
' and adds a list type that can filter rows already loaded in memory. The table schema is built
' once, on the first constructor call or the first read of Schema, and is registered with the
' "SubSonicProvider" data provider. The constructors, CreateQuery and the column accessors all go
' through that shared schema. Typed properties read and write row values using the column names
' held in the Columns structure, and they turn database nulls into 0 or 1 January 1900. The static
' Insert and Update build a fresh record from their arguments and save it under the current web or
' thread user's name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Web
Imports System.Threading
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
  ''' <summary>
  ''' Strongly-typed collection for the CursosENE class.
  ''' </summary>
  <Serializable()> _
  Public Class CursosENECollection
    Inherits ActiveList(Of CursosENE, CursosENECollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Walks the list from the last index down, so removing an item does not shift the indexes
    ''' still to be visited. An item is dropped as soon as one Equals condition in the collection's
    ''' where list fails, and conditions with any other comparison keep it. For example, with one
    ''' condition CodigoENES = "A1" over codes "A1", "B2", "A1", index 2 is kept, index 1 is removed
    ''' and index 0 is kept. The same list instance is returned, now holding two items.
    ''' </summary>
    Public Function Filter() As CursosENECollection
      For i As Integer = Me.Count - 1 To 0 Step -1
        Dim item As CursosENE = Me(i)
        For Each where As SubSonic.Where In wheres
          Dim remove As Boolean = False
          ' where.ColumnName is looked up, ignoring case, as a property name of CursosENE.
          Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
          ' CanRead is checked first, so a write-only property is skipped and its condition never
          ' removes the item.
          If prop.CanRead Then
            Dim val As Object = prop.GetValue(item, Nothing)
            Select Case where.Comparison
              Case SubSonic.Comparison.Equals
                ' This is Object.Equals, so the parameter must be boxed as the same type as the
                ' property. An Integer property holding 5, compared with a Long 5, counts as
                ' different and the item is removed.
                If Not val.Equals(where.ParameterValue) Then
                  remove = True
                End If
            End Select
          End If
          If remove Then
            Me.Remove(item)
            ' Exit For leaves only the inner loop, so once an item is removed its remaining
            ' conditions are not checked.
            Exit For
          End If
        Next where
      Next i
      Return Me
    End Function

  End Class
  ''' <summary>
  ''' This is an ActiveRecord class which wraps the D_CursosENES table.
  ''' </summary>
  <Serializable()> _
  Public Class CursosENE
    Inherits ActiveRecord(Of CursosENE)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Builds a new, unsaved record. SetSQLProps runs before the base's default and state calls,
    ''' the same order every constructor keeps.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub

    ''' <summary>
    ''' With useDatabaseDefaults set to False, no defaults are applied at all, unlike the
    ''' parameterless constructor. With True, ForceDefaults is called instead of SetDefaults.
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
    ''' Loads an existing row by its primary-key value, and unlike the first two constructors it
    ''' does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' columnName is a database column name, such as the values held in Columns, and it need not be
    ''' the key.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByParam(columnName, columnValue)
    End Sub
#End Region

#Region "Schema and Query Accessor  "
    ''' <summary>
    ''' Builds the schema lazily on first access, so static callers like CreateQuery and the column
    ''' accessors work before any instance exists.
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
    ''' SetSQLProps is the single route every constructor and Schema use to make sure the table
    ''' definition exists.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
      GetTableSchema()
    End Sub

#End Region

#Region "Schema Access"
    ''' <summary>
    ''' IsSchemaInitialized guards the build so it runs once for the type. Columns are added in a
    ''' fixed order, and the Schema.Columns(index) accessors further down depend on that order.
    ''' </summary>
    Private Shared Sub GetTableSchema()
      If Not IsSchemaInitialized Then
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("D_CursosENES", TableType.Table, DataService.GetInstance("SubSonicProvider"))
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns
        Dim colvarPkCursoENES As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarPkCursoENES.ColumnName = "PK_CursoENES"
        colvarPkCursoENES.DataType = DbType.Int32
        colvarPkCursoENES.MaxLength = 0
        ' PK_CursoENES is generated by the database, which is why Insert never sets it.
        colvarPkCursoENES.AutoIncrement = True
        colvarPkCursoENES.IsNullable = False
        colvarPkCursoENES.IsPrimaryKey = True
        colvarPkCursoENES.IsForeignKey = False
        colvarPkCursoENES.IsReadOnly = False
        schema.Columns.Add(colvarPkCursoENES)

        Dim colvarFkCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarFkCurso.ColumnName = "FK_Curso"
        colvarFkCurso.DataType = DbType.Int32
        colvarFkCurso.MaxLength = 0
        colvarFkCurso.AutoIncrement = False
        colvarFkCurso.IsNullable = True
        colvarFkCurso.IsPrimaryKey = False
        ' FK_Curso is registered as a plain nullable integer with IsForeignKey set to False, and
        ' the ForeignKey Properties region is empty.
        colvarFkCurso.IsForeignKey = False
        colvarFkCurso.IsReadOnly = False
        schema.Columns.Add(colvarFkCurso)

        Dim colvarCodigoENES As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarCodigoENES.ColumnName = "CodigoENES"
        colvarCodigoENES.DataType = DbType.AnsiString
        ' 50 is the declared width of this AnsiString column; CreatedBy and ModifiedBy use the
        ' same width.
        colvarCodigoENES.MaxLength = 50
        colvarCodigoENES.AutoIncrement = False
        colvarCodigoENES.IsNullable = True
        colvarCodigoENES.IsPrimaryKey = False
        colvarCodigoENES.IsForeignKey = False
        colvarCodigoENES.IsReadOnly = False
        schema.Columns.Add(colvarCodigoENES)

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

        BaseSchema = schema
        'add this schema to the provider
        'so we can query it later
        DataService.Providers("SubSonicProvider").AddSchema("D_CursosENES", schema)
      End If
    End Sub

#End Region

#Region "Query Accessor"
    Public Shared Function CreateQuery() As Query
      Return New Query(Schema)
    End Function
#End Region

#Region "Props"
    <XmlAttribute("Pk_CursoENES")> _
    Public Property Pk_CursoENES() As Integer
      Get
        Return GetColumnValue(Of Integer)(Columns.Pk_CursoENES)
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Pk_CursoENES, value)
      End Set
    End Property

    <XmlAttribute("Fk_Curso")> _
    Public Property Fk_Curso() As Integer
      Get
        ' A null FK_Curso reads as 0, so callers cannot tell null from a stored 0 without
        ' Fk_CursoHasValue.
        Dim oResult As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
        Return If(oResult Is Nothing, 0, oResult)
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Fk_Curso, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_CursoHasValue() As Boolean
      Get
        Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing
      End Get
      Set(ByVal value As Boolean)
        ' Setting False writes Nothing, which makes the column null. Setting True only fills a
        ' null with 0 and leaves any existing value alone. For example, a null FK_Curso becomes 0,
        ' while a stored 7 stays 7.
        If Not value Then
          SetColumnValue(Columns.Fk_Curso, Nothing)
        Else
          Dim oResult As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
          If value And oResult Is Nothing Then
            SetColumnValue(Columns.Fk_Curso, 0)
          End If
        End If
      End Set
    End Property

    <XmlAttribute("CodigoENES")> _
    Public Property CodigoENES() As String
      Get
        Return GetColumnValue(Of String)(Columns.CodigoENES)
      End Get
      Set(ByVal value As String)
        SetColumnValue(Columns.CodigoENES, value)
      End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
      Get
        Dim oResult As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
        ' A null date reads as 1 January 1900, and writing that value back through the setter
        ' stores it as a real date. Use CreatedOnHasValue to tell the two cases apart.
        Return If(oResult Is Nothing, New Date(1900, 1, 1), oResult)
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.CreatedOn, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
      Get
        Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
      End Get
      Set(ByVal value As Boolean)
        If Not value Then
          SetColumnValue(Columns.CreatedOn, Nothing)
        Else
          Dim oResult As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
          If value And oResult Is Nothing Then
            ' Same rule as Fk_CursoHasValue, with 1 January 1900 as the filler instead of 0.
            SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
          End If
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
        Dim oResult As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
        Return If(oResult Is Nothing, New Date(1900, 1, 1), oResult)
      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.ModifiedOn, value)
      End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
      Get
        Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
      End Get
      Set(ByVal value As Boolean)
        If Not value Then
          SetColumnValue(Columns.ModifiedOn, Nothing)
        Else
          Dim oResult As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
          If value And oResult Is Nothing Then
            ' Same rule as CreatedOnHasValue, applied to ModifiedOn.
            SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
          End If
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

#End Region

#Region "ForeignKey Properties"

#End Region

#Region "ActiveRecord Support Methods"
    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Curso As Integer, ByVal varCodigoENES As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
      ' The parameterless constructor applies defaults and marks the record new, which is what
      ' makes the Save below an insert. The key is left for the database.
      Dim item As CursosENE = New CursosENE()

      ' Every argument goes through the typed setters, so Fk_Curso and both dates are always
      ' written as values and never as null. To store a null, a caller must work on an instance
      ' and use the HasValue properties.
      item.Fk_Curso = varFk_Curso

      item.CodigoENES = varCodigoENES

      item.CreatedOn = varCreatedOn

      item.CreatedBy = varCreatedBy

      item.ModifiedOn = varModifiedOn

      item.ModifiedBy = varModifiedBy

      ' Inside a web request, the name passed to Save is the request user's identity name. Outside
      ' one, such as on a background thread, the thread principal's name is used instead.
      If HttpContext.Current IsNot Nothing Then
        item.Save(HttpContext.Current.User.Identity.Name)
      Else
        item.Save(Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_CursoENES As Integer, ByVal varFk_Curso As Integer, ByVal varCodigoENES As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
      ' Builds a detached record rather than loading the row first, so every column, including
      ' CreatedOn and CreatedBy, is set from the arguments and nothing is read from the database
      ' beforehand.
      Dim item As CursosENE = New CursosENE()

      item.Pk_CursoENES = varPk_CursoENES

      item.Fk_Curso = varFk_Curso

      item.CodigoENES = varCodigoENES

      item.CreatedOn = varCreatedOn

      item.CreatedBy = varCreatedBy

      item.ModifiedOn = varModifiedOn

      item.ModifiedBy = varModifiedBy

      ' Clearing IsNew after the values are set makes Save treat the record as the existing row
      ' identified by varPk_CursoENES instead of inserting a new one.
      item.IsNew = False
      If HttpContext.Current IsNot Nothing Then
        item.Save(HttpContext.Current.User.Identity.Name)
      Else
        item.Save(Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Indexes 0 to 6 follow the order of the Add calls in GetTableSchema. Reordering those calls
    ''' changes which column each accessor returns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_CursoENESColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(0)
      End Get
    End Property

    Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(1)
      End Get
    End Property

    Public Shared ReadOnly Property CodigoENESColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(2)
      End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(3)
      End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(4)
      End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(5)
      End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(6)
      End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names used by every property getter and setter. The values keep
    ''' the table's casing, such as PK_CursoENES, while the field names use Pk_CursoENES.
    ''' </summary>
    Public Structure Columns
      Dim x As Integer

      ''' <summary>
      ''' These fields are Shared and not ReadOnly, so assigning one changes, for the whole process,
      ''' the column name its property reads and writes.
      ''' </summary>
      Public Shared Pk_CursoENES As String = "PK_CursoENES"
      Public Shared Fk_Curso As String = "FK_Curso"
      Public Shared CodigoENES As String = "CodigoENES"
      Public Shared CreatedOn As String = "CreatedOn"
      Public Shared CreatedBy As String = "CreatedBy"
      Public Shared ModifiedOn As String = "ModifiedOn"
      Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region
  End Class

End Namespace
