' Maps one row of the D_TotalTurmasMISI table onto a SubSonic ActiveRecord. Every constructor
' first makes sure the shared table schema is built and registered with the SubSonicProvider, then
' either marks the object as new or loads a row into it. Each typed property reads and writes the
' base record's column store through the name strings in the Columns structure. Database nulls
' become 0 or 1 January 1900, and a matching HasValue flag tells them apart. Shared Insert and
' Update helpers fill a fresh instance from their arguments and save it under the current user's
' name. The per-column accessors return schema columns by their position in the list built by
' GetTableSchema.
Imports System
Imports SubSonic
Imports System.Data
Imports System.Xml.Serialization

Namespace DAL
  ''' <summary>
  ''' This is an ActiveRecord class which wraps the D_TotalTurmasMISI table.
  ''' </summary>
  <Serializable()> _
  Public Class TotalTurmasMISI
    Inherits ActiveRecord(Of TotalTurmasMISI)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Builds an unsaved record with the class defaults applied; MarkNew comes last so that a later
    ''' Save inserts a row instead of updating one.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub
    ''' <summary>
    ''' Unlike the parameterless constructor, this skips SetDefaults: with True it applies database
    ''' defaults through ForceDefaults, and with False no defaults are applied before MarkNew.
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
    ''' Loads the row whose primary key equals keyID; SetSQLProps runs first so the table schema is
    ''' registered before the load uses it.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' Loads a row by any single column, for example columnName "AnoLectivo"; passing a name from
    ''' the Columns structure keeps the call in step with the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByParam(columnName, columnValue)
    End Sub
    ''' <summary>
    ''' Every constructor and the Schema property route through here; GetTableSchema builds nothing
    ''' once IsSchemaInitialized is true, so repeated calls are cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
      GetTableSchema()
    End Sub
#End Region
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Lazily builds the schema on first use, so shared members such as CreateQuery and the column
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
    ''' Columns are added in a fixed order, and the position of each Add call is the index used by
    ''' the accessors in the Columns Struct region. Inserting or reordering a column here shifts
    ''' every accessor after it.
    ''' </summary>
    Private Shared Sub GetTableSchema()
      If Not IsSchemaInitialized Then
        'Schema declaration
        Dim schema As TableSchema.Table = New TableSchema.Table("D_TotalTurmasMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
        schema.Columns = New TableSchema.TableColumnCollection()
        schema.SchemaName = "dbo"
        'columns
        Dim colvarPk_TotalTurmasMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarPk_TotalTurmasMISI.ColumnName = "PK_TotalTurmasMISI"
        colvarPk_TotalTurmasMISI.DataType = DbType.Int32
        colvarPk_TotalTurmasMISI.MaxLength = 0
        ' The key is generated by the database, which is why Insert never sets Pk_TotalTurmasMISI
        ' and only Update passes it in.
        colvarPk_TotalTurmasMISI.AutoIncrement = True
        colvarPk_TotalTurmasMISI.IsNullable = False
        colvarPk_TotalTurmasMISI.IsPrimaryKey = True
        colvarPk_TotalTurmasMISI.IsForeignKey = False
        colvarPk_TotalTurmasMISI.IsReadOnly = False
        schema.Columns.Add(colvarPk_TotalTurmasMISI)

        ' Every column after the key is declared nullable, which is why their properties read
        ' through Integer? or DateTime? and each value-typed one has a HasValue companion.
        Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarFk_Escola.ColumnName = "FK_Escola"
        colvarFk_Escola.DataType = DbType.Int32
        colvarFk_Escola.MaxLength = 0
        colvarFk_Escola.AutoIncrement = False
        colvarFk_Escola.IsNullable = True
        colvarFk_Escola.IsPrimaryKey = False
        colvarFk_Escola.IsForeignKey = False
        colvarFk_Escola.IsReadOnly = False
        schema.Columns.Add(colvarFk_Escola)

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

        Dim colvarEnsinoBasico As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarEnsinoBasico.ColumnName = "EnsinoBasico"
        colvarEnsinoBasico.DataType = DbType.Int32
        colvarEnsinoBasico.MaxLength = 0
        colvarEnsinoBasico.AutoIncrement = False
        colvarEnsinoBasico.IsNullable = True
        colvarEnsinoBasico.IsPrimaryKey = False
        colvarEnsinoBasico.IsForeignKey = False
        colvarEnsinoBasico.IsReadOnly = False
        schema.Columns.Add(colvarEnsinoBasico)

        Dim colvarEnsinoSecundario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarEnsinoSecundario.ColumnName = "EnsinoSecundario"
        colvarEnsinoSecundario.DataType = DbType.Int32
        colvarEnsinoSecundario.MaxLength = 0
        colvarEnsinoSecundario.AutoIncrement = False
        colvarEnsinoSecundario.IsNullable = True
        colvarEnsinoSecundario.IsPrimaryKey = False
        colvarEnsinoSecundario.IsForeignKey = False
        colvarEnsinoSecundario.IsReadOnly = False
        schema.Columns.Add(colvarEnsinoSecundario)

        Dim colvarEnsinoRecorrente As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
        colvarEnsinoRecorrente.ColumnName = "EnsinoRecorrente"
        colvarEnsinoRecorrente.DataType = DbType.Int32
        colvarEnsinoRecorrente.MaxLength = 0
        colvarEnsinoRecorrente.AutoIncrement = False
        colvarEnsinoRecorrente.IsNullable = True
        colvarEnsinoRecorrente.IsPrimaryKey = False
        colvarEnsinoRecorrente.IsForeignKey = False
        colvarEnsinoRecorrente.IsReadOnly = False
        schema.Columns.Add(colvarEnsinoRecorrente)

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
        ' Both audit name columns are non-Unicode AnsiString with a maximum of 50 characters.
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

        ' Stored in the shared BaseSchema that the Schema property returns, then registered with
        ' the provider so queries on this table name can find it.
        BaseSchema = schema
        'add this schema to the provider
        'so we can query it later
        DataService.Providers("SubSonicProvider").AddSchema("D_TotalTurmasMISI", schema)
      End If
    End Sub
    ''' <summary>
    ''' Goes through the Schema property rather than BaseSchema, so a query can be built even if no
    ''' record has been constructed yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
      Return New Query(Schema)
    End Function
#End Region
#Region "Props"
    ''' <summary>
    ''' The getter reads a plain Integer with no nullable wrapper, because the key column is
    ''' declared not nullable.
    ''' </summary>
    <XmlAttribute("Pk_TotalTurmasMISI")> _
    Public Property Pk_TotalTurmasMISI() As Integer
      Get
        Return GetColumnValue(Of Integer)(Columns.Pk_TotalTurmasMISI)
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Pk_TotalTurmasMISI, value)
      End Set
    End Property

    ''' <summary>
    ''' A null column and a stored 0 both read as 0 here; check Fk_EscolaHasValue to tell them
    ''' apart. The setter takes a plain Integer, so it can never write null.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
      Get
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
        If Not tmp.HasValue Then
          Return 0
        Else
          Return tmp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.Fk_Escola, value)
      End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialized output. Setting False writes null, while setting
    ''' True writes 0 only if the column is null now, so True on a column holding 7 leaves the 7 in
    ''' place.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
      Get
        If Not GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
        If Not value Then
          SetColumnValue(Columns.Fk_Escola, Nothing)
        ElseIf value And Not tmp.HasValue Then
          SetColumnValue(Columns.Fk_Escola, 0)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Same null-to-0 mapping as Fk_Escola, so a missing year reads as 0; use AnoLectivoHasValue to
    ''' detect null.
    ''' </summary>
    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As Integer
      Get
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
        If Not tmp.HasValue Then
          Return 0
        Else
          Return tmp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.AnoLectivo, value)
      End Set
    End Property
    ''' <summary>
    ''' False clears the column to null; True fills in 0 only when it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AnoLectivoHasValue() As Boolean
      Get
        If Not GetColumnValue(Of Integer?)(Columns.AnoLectivo).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
        If Not value Then
          SetColumnValue(Columns.AnoLectivo, Nothing)
        ElseIf value And Not tmp.HasValue Then
          SetColumnValue(Columns.AnoLectivo, 0)
        End If
      End Set
    End Property

    ''' <summary>
    ''' A null count reads as 0, the same as a real count of zero; EnsinoBasicoHasValue separates
    ''' the two.
    ''' </summary>
    <XmlAttribute("EnsinoBasico")> _
    Public Property EnsinoBasico() As Integer
      Get
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoBasico)
        If Not tmp.HasValue Then
          Return 0
        Else
          Return tmp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.EnsinoBasico, value)
      End Set
    End Property
    ''' <summary>
    ''' False clears the column to null; True fills in 0 only when it was null, so an existing count
    ''' survives.
    ''' </summary>
    <XmlIgnore()> _
    Public Property EnsinoBasicoHasValue() As Boolean
      Get
        If Not GetColumnValue(Of Integer?)(Columns.EnsinoBasico).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoBasico)
        If Not value Then
          SetColumnValue(Columns.EnsinoBasico, Nothing)
        ElseIf value And Not tmp.HasValue Then
          SetColumnValue(Columns.EnsinoBasico, 0)
        End If
      End Set
    End Property

    ''' <summary>
    ''' A null count reads as 0; EnsinoSecundarioHasValue separates null from a real zero.
    ''' </summary>
    <XmlAttribute("EnsinoSecundario")> _
    Public Property EnsinoSecundario() As Integer
      Get
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoSecundario)
        If Not tmp.HasValue Then
          Return 0
        Else
          Return tmp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.EnsinoSecundario, value)
      End Set
    End Property
    ''' <summary>
    ''' False clears the column to null; True fills in 0 only when it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property EnsinoSecundarioHasValue() As Boolean
      Get
        If Not GetColumnValue(Of Integer?)(Columns.EnsinoSecundario).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoSecundario)
        If Not value Then
          SetColumnValue(Columns.EnsinoSecundario, Nothing)
        ElseIf value And Not tmp.HasValue Then
          SetColumnValue(Columns.EnsinoSecundario, 0)
        End If
      End Set
    End Property

    ''' <summary>
    ''' A null count reads as 0; EnsinoRecorrenteHasValue separates null from a real zero.
    ''' </summary>
    <XmlAttribute("EnsinoRecorrente")> _
    Public Property EnsinoRecorrente() As Integer
      Get
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoRecorrente)
        If Not tmp.HasValue Then
          Return 0
        Else
          Return tmp.Value
        End If
      End Get
      Set(ByVal value As Integer)
        SetColumnValue(Columns.EnsinoRecorrente, value)
      End Set
    End Property
    ''' <summary>
    ''' False clears the column to null; True fills in 0 only when it was null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property EnsinoRecorrenteHasValue() As Boolean
      Get
        If Not GetColumnValue(Of Integer?)(Columns.EnsinoRecorrente).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.EnsinoRecorrente)
        If Not value Then
          SetColumnValue(Columns.EnsinoRecorrente, Nothing)
        ElseIf value And Not tmp.HasValue Then
          SetColumnValue(Columns.EnsinoRecorrente, 0)
        End If
      End Set
    End Property

    ''' <summary>
    ''' A null CreatedOn reads as 1 January 1900, not DateTime.MinValue, so a real value of that
    ''' date and a null look the same; CreatedOnHasValue separates them.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
      Get
        Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
        If Not tmp.HasValue Then
          Return New DateTime(1900, 1, 1)
        Else
          Return tmp.Value
        End If

      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.CreatedOn, value)
      End Set
    End Property
    <XmlIgnore()>
    Public Property CreatedOnHasValue() As Boolean
      Get
        If Not GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
        If Not value Then
          SetColumnValue(Columns.CreatedOn, Nothing)
        ElseIf value And Not tmp.HasValue Then
          ' Mirrors the getter's fallback: turning the flag on for a null column stores
          ' 1900-01-01, the value the getter was already reporting.
          SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
        End If
      End Set
    End Property

    ''' <summary>
    ''' String is a reference type, so no sentinel mapping or HasValue companion is used for this
    ''' column.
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

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
      Get
        ' As with CreatedOn, a null reads as 1 January 1900.
        Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
        If Not tmp.HasValue Then
          Return New DateTime(1900, 1, 1)
        Else
          Return tmp.Value
        End If

      End Get
      Set(ByVal value As DateTime)
        SetColumnValue(Columns.ModifiedOn, value)
      End Set
    End Property
    <XmlIgnore()>
    Public Property ModifiedOnHasValue() As Boolean
      Get
        If Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
        If Not value Then
          SetColumnValue(Columns.ModifiedOn, Nothing)
        ElseIf value And Not tmp.HasValue Then
          ' Turning the flag on for a null column stores the same 1900-01-01 that the getter
          ' reports.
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

#End Region
    'no foreign key tables defined (0)
#Region "ObjectDataSource support"
    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varEnsinoBasico As Integer, ByVal varEnsinoSecundario As Integer, ByVal varEnsinoRecorrente As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
      ' All numeric and date arguments are non-nullable, so a row inserted through this helper
      ' never has null in those columns; the key is left for the database to generate.
      Dim item As New TotalTurmasMISI()
      item.Fk_Escola = varFk_Escola
      item.AnoLectivo = varAnoLectivo
      item.EnsinoBasico = varEnsinoBasico
      item.EnsinoSecundario = varEnsinoSecundario
      item.EnsinoRecorrente = varEnsinoRecorrente
      item.CreatedOn = varCreatedOn
      item.CreatedBy = varCreatedBy
      item.ModifiedOn = varModifiedOn
      item.ModifiedBy = varModifiedBy

      ' The audit user name comes from the web request when one is active, otherwise from the
      ' thread's principal, so the helper also runs outside ASP.NET.
      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_TotalTurmasMISI As Integer, ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varEnsinoBasico As Integer, ByVal varEnsinoSecundario As Integer, ByVal varEnsinoRecorrente As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
      ' Builds a detached record instead of loading the existing row, so every column, including
      ' CreatedOn and CreatedBy, is set from the arguments. Callers must pass the stored creation
      ' values to keep them.
      Dim item As New TotalTurmasMISI()
      item.Pk_TotalTurmasMISI = varPk_TotalTurmasMISI
      item.Fk_Escola = varFk_Escola
      item.AnoLectivo = varAnoLectivo
      item.EnsinoBasico = varEnsinoBasico
      item.EnsinoSecundario = varEnsinoSecundario
      item.EnsinoRecorrente = varEnsinoRecorrente
      item.CreatedOn = varCreatedOn
      item.CreatedBy = varCreatedBy
      item.ModifiedOn = varModifiedOn
      item.ModifiedBy = varModifiedBy
      ' Clearing IsNew makes Save issue an update for the row with key varPk_TotalTurmasMISI
      ' instead of inserting a new row.
      item.IsNew = False

      If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
      Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
      End If
    End Sub

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Indexes follow the Add order in GetTableSchema: 0 is the key, 1 FK_Escola, 2 AnoLectivo, and
    ''' so on up to 9 ModifiedBy.
    ''' </summary>
    Public Shared ReadOnly Property Pk_TotalTurmasMISIColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(0)
      End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(1)
      End Get
    End Property

    Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(2)
      End Get
    End Property

    Public Shared ReadOnly Property EnsinoBasicoColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(3)
      End Get
    End Property

    Public Shared ReadOnly Property EnsinoSecundarioColumn() As TableSchema.TableColumn
      Get
        Return Schema.Columns(4)
      End Get
    End Property

    Public Shared ReadOnly Property EnsinoRecorrenteColumn() As TableSchema.TableColumn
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

    ''' <summary>
    ''' These name strings feed every property getter and setter, and each must equal the ColumnName
    ''' given in GetTableSchema. For example, the key string is "PK_TotalTurmasMISI" with a capital
    ''' K, even though the property is Pk_TotalTurmasMISI.
    ''' </summary>
    Public Structure Columns
      ''' <summary>
      ''' A Visual Basic structure must declare at least one instance member, and this field meets
      ''' that rule.
      ''' </summary>
      Dim x As Integer
      Public Shared Pk_TotalTurmasMISI As String = "PK_TotalTurmasMISI"
      Public Shared Fk_Escola As String = "FK_Escola"
      Public Shared AnoLectivo As String = "AnoLectivo"
      Public Shared EnsinoBasico As String = "EnsinoBasico"
      Public Shared EnsinoSecundario As String = "EnsinoSecundario"
      Public Shared EnsinoRecorrente As String = "EnsinoRecorrente"
      Public Shared CreatedOn As String = "CreatedOn"
      Public Shared CreatedBy As String = "CreatedBy"
      Public Shared ModifiedOn As String = "ModifiedOn"
      Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region
  End Class
End Namespace
