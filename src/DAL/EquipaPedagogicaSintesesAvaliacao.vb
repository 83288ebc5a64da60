' Maps one row of the M_EquipaPedagogicaSintesesAvaliacao table as a SubSonic ActiveRecord with an
' auto-increment key, three nullable integer links and four audit columns. Every constructor first
' makes sure the shared table schema is built and registered with the "SubSonicProvider" data
' provider, and only then sets defaults or loads data. Each property reads and writes its column
' through the name strings in the Columns structure. Nullable columns appear as plain values with
' a fallback, plus a companion HasValue property that exposes or sets the null state. The shared
' Insert and Update methods fill a fresh instance from their arguments and save it under the
' current user's name.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities


Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_EquipaPedagogicaSintesesAvaliacao table.
''' </summary>
<Serializable()> _
Public Class EquipaPedagogicaSintesesAvaliacao
    Inherits ActiveRecord(Of EquipaPedagogicaSintesesAvaliacao)
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Builds the schema, then applies defaults, then marks the record new so that a later Save
    ''' inserts a row.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        Me.InitSetDefaults()
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' When useDatabaseDefaults is False, neither SetDefaults nor ForceDefaults runs, and the
    ''' record is still marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    
    ''' <summary>
    ''' Loads an existing row by primary key; this constructor does not mark the record new.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Loads by any column name and value, for example New
    ''' EquipaPedagogicaSintesesAvaliacao("FK_EquipaPedagogicaSinteses", 12).
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Shared, so the static accessors can reach it; after the first call, repeated calls do no
    ''' work because of the IsSchemaInitialized check.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Lazily builds the schema, so CreateQuery and the *Column properties work before any instance
    ''' has been created.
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
    ''' The order in which columns are added fixes their indexes, 0 to 7, which the *Column
    ''' properties below read by position; inserting or reordering a column here shifts all of them.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_EquipaPedagogicaSintesesAvaliacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EquipaPedagogicaSintesesAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPk_EquipaPedagogicaSintesesAvaliacao.ColumnName = "PK_EquipaPedagogicaSintesesAvaliacao"
            colvarPk_EquipaPedagogicaSintesesAvaliacao.DataType = DbType.Int32
            colvarPk_EquipaPedagogicaSintesesAvaliacao.MaxLength = 0
            ' The database supplies this value on insert, so Insert never sets it.
            colvarPk_EquipaPedagogicaSintesesAvaliacao.AutoIncrement = True
            colvarPk_EquipaPedagogicaSintesesAvaliacao.IsNullable = False
            colvarPk_EquipaPedagogicaSintesesAvaliacao.IsPrimaryKey = True
            colvarPk_EquipaPedagogicaSintesesAvaliacao.IsForeignKey = False
            colvarPk_EquipaPedagogicaSintesesAvaliacao.IsReadOnly = False
            schema.Columns.Add(colvarPk_EquipaPedagogicaSintesesAvaliacao)

            Dim colvarFk_EquipaPedagogicaSinteses As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_EquipaPedagogicaSinteses.ColumnName = "FK_EquipaPedagogicaSinteses"
            colvarFk_EquipaPedagogicaSinteses.DataType = DbType.Int32
            colvarFk_EquipaPedagogicaSinteses.MaxLength = 0
            colvarFk_EquipaPedagogicaSinteses.AutoIncrement = False
            ' The three FK columns and the four audit columns are nullable, which is why each has
            ' a HasValue companion or a fallback value.
            colvarFk_EquipaPedagogicaSinteses.IsNullable = True
            colvarFk_EquipaPedagogicaSinteses.IsPrimaryKey = False
            colvarFk_EquipaPedagogicaSinteses.IsForeignKey = False
            colvarFk_EquipaPedagogicaSinteses.IsReadOnly = False
            schema.Columns.Add(colvarFk_EquipaPedagogicaSinteses)

            Dim colvarFk_AvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_AvaliacaoQualitativa.ColumnName = "FK_AvaliacaoQualitativa"
            colvarFk_AvaliacaoQualitativa.DataType = DbType.Int32
            colvarFk_AvaliacaoQualitativa.MaxLength = 0
            colvarFk_AvaliacaoQualitativa.AutoIncrement = False
            colvarFk_AvaliacaoQualitativa.IsNullable = True
            colvarFk_AvaliacaoQualitativa.IsPrimaryKey = False
            colvarFk_AvaliacaoQualitativa.IsForeignKey = False
            colvarFk_AvaliacaoQualitativa.IsReadOnly = False
            schema.Columns.Add(colvarFk_AvaliacaoQualitativa)

            Dim colvarFk_TipoAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_TipoAvaliacaoQualitativa.ColumnName = "FK_TipoAvaliacaoQualitativa"
            colvarFk_TipoAvaliacaoQualitativa.DataType = DbType.Int32
            colvarFk_TipoAvaliacaoQualitativa.MaxLength = 0
            colvarFk_TipoAvaliacaoQualitativa.AutoIncrement = False
            colvarFk_TipoAvaliacaoQualitativa.IsNullable = True
            colvarFk_TipoAvaliacaoQualitativa.IsPrimaryKey = False
            colvarFk_TipoAvaliacaoQualitativa.IsForeignKey = False
            colvarFk_TipoAvaliacaoQualitativa.IsReadOnly = False
            schema.Columns.Add(colvarFk_TipoAvaliacaoQualitativa)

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
            ' CreatedBy and ModifiedBy are non-Unicode strings limited to 50 characters.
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

            ' BaseSchema is assigned before the schema is registered, so the Schema property
            ' returns it from then on.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_EquipaPedagogicaSintesesAvaliacao", schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Each call returns a new Query over this table's schema.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
  
    <XmlAttribute("Pk_EquipaPedagogicaSintesesAvaliacao")> _
    Public Property Pk_EquipaPedagogicaSintesesAvaliacao() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EquipaPedagogicaSintesesAvaliacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquipaPedagogicaSintesesAvaliacao, value)
        End Set
    End Property
    
    
    <XmlAttribute("Fk_EquipaPedagogicaSinteses")> _
    Public Property Fk_EquipaPedagogicaSinteses() As Integer
        Get
            ' A database null is reported as 0, so a stored 0 and a null look the same here; only
            ' Fk_EquipaPedagogicaSintesesHasValue tells them apart.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaSinteses)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_EquipaPedagogicaSinteses, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting False writes null. Setting True writes 0 only when the column is null, so an
    ''' existing value such as 7 stays 7.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EquipaPedagogicaSintesesHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaSinteses).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim nullable As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquipaPedagogicaSinteses)
            If Not value Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaSinteses, Nothing)
            ElseIf value And Not nullable.HasValue Then
                SetColumnValue(Columns.Fk_EquipaPedagogicaSinteses, 0)
            End If
        End Set
    End Property
  
    <XmlAttribute("Fk_AvaliacaoQualitativa")> _
    Public Property Fk_AvaliacaoQualitativa() As Integer
        Get
            ' Uses the same null-to-0 rule as Fk_EquipaPedagogicaSinteses.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_AvaliacaoQualitativa, value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-state rules as Fk_EquipaPedagogicaSintesesHasValue, applied to
    ''' FK_AvaliacaoQualitativa.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_AvaliacaoQualitativaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim nullable As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_AvaliacaoQualitativa)
            If Not value Then
                SetColumnValue(Columns.Fk_AvaliacaoQualitativa, Nothing)
            ElseIf value And Not nullable.HasValue Then
                SetColumnValue(Columns.Fk_AvaliacaoQualitativa, 0)
            End If
        End Set
    End Property
  
    <XmlAttribute("Fk_TipoAvaliacaoQualitativa")> _
    Public Property Fk_TipoAvaliacaoQualitativa() As Integer
        Get
            ' Uses the same null-to-0 rule as Fk_EquipaPedagogicaSinteses.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-state rules as the other HasValue properties, applied to
    ''' FK_TipoAvaliacaoQualitativa.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_TipoAvaliacaoQualitativaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim nullable As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoAvaliacaoQualitativa)
            If Not value Then
                SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, Nothing)
            ElseIf value And Not nullable.HasValue Then
                SetColumnValue(Columns.Fk_TipoAvaliacaoQualitativa, 0)
            End If
        End Set
    End Property
  
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As DateTime
            Dim value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value.HasValue Then
                ' A null CreatedOn is reported as 1 January 1900 rather than DateTime.MinValue;
                ' CreatedOnHasValue separates this fallback from a stored date.
                result = New DateTime(1900, 1, 1)
            Else
                result = value.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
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
        Set(ByVal value As Boolean)
            Dim nullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not nullable.HasValue Then
                ' Setting True on a null column stores the same 1900-01-01 date that the getter
                ' uses as its fallback.
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Returned as stored, so a null column comes back as Nothing with no fallback.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
  
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim result As DateTime
            Dim value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value.HasValue Then
                ' Uses the same 1900-01-01 fallback as CreatedOn.
                result = New DateTime(1900, 1, 1)
            Else
                result = value.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim nullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not nullable.HasValue Then
                ' Stores the same 1900-01-01 date that the ModifiedOn getter uses for null.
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


    ''' <summary>
    '''  method to insert a new record.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_EquipaPedagogicaSinteses As Integer, ByVal varFk_AvaliacaoQualitativa As Integer, ByVal varFk_TipoAvaliacaoQualitativa As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' The parameterless constructor marks the item new, so Save inserts. Every FK is assigned,
        ' so passing 0 stores 0 rather than null, and both dates are always written.
        Dim item As New EquipaPedagogicaSintesesAvaliacao()

        item.Fk_EquipaPedagogicaSinteses = varFk_EquipaPedagogicaSinteses

        item.Fk_AvaliacaoQualitativa = varFk_AvaliacaoQualitativa

        item.Fk_TipoAvaliacaoQualitativa = varFk_TipoAvaliacaoQualitativa

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Inside a web request, the request user's name is passed to Save; otherwise the current
        ' thread principal's name is used.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    ''' <summary>
    '''  method to insert or update a record.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EquipaPedagogicaSintesesAvaliacao As Integer, ByVal varFk_EquipaPedagogicaSinteses As Integer, ByVal varFk_AvaliacaoQualitativa As Integer, ByVal varFk_TipoAvaliacaoQualitativa As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' Nothing is loaded first; every column, including the audit fields, is overwritten with
        ' the arguments.
        Dim item As New EquipaPedagogicaSintesesAvaliacao()

        item.Pk_EquipaPedagogicaSintesesAvaliacao = varPk_EquipaPedagogicaSintesesAvaliacao

        item.Fk_EquipaPedagogicaSinteses = varFk_EquipaPedagogicaSinteses

        item.Fk_AvaliacaoQualitativa = varFk_AvaliacaoQualitativa

        item.Fk_TipoAvaliacaoQualitativa = varFk_TipoAvaliacaoQualitativa

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Clearing IsNew makes Save treat the item as an existing row identified by the Pk
        ' assigned above, not as a new insert.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
#Region "Columns Struct"
    Public Shared ReadOnly Property Pk_EquipaPedagogicaSintesesAvaliacaoColumn() As TableSchema.TableColumn
        Get
            ' Reads by position, so this depends on the column order set in GetTableSchema.
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_EquipaPedagogicaSintesesColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_AvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_TipoAvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            ' Index 7 is the last column added in GetTableSchema.
            Return Schema.Columns(7)
        End Get
    End Property
    
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' The property getters and setters above use these shared name strings as column keys.
    ''' </summary>
    Public Structure Columns
        
        Dim x As Integer
        
        ''' <summary>
        ''' The strings are the database column names and must equal the ColumnName values in
        ''' GetTableSchema, including the upper-case PK_ and FK_ prefixes, even though the property
        ''' names use Pk_ and Fk_.
        ''' </summary>
        Public Shared Pk_EquipaPedagogicaSintesesAvaliacao As String = "PK_EquipaPedagogicaSintesesAvaliacao"
        
        Public Shared Fk_EquipaPedagogicaSinteses As String = "FK_EquipaPedagogicaSinteses"
        
        Public Shared Fk_AvaliacaoQualitativa As String = "FK_AvaliacaoQualitativa"
        
        Public Shared Fk_TipoAvaliacaoQualitativa As String = "FK_TipoAvaliacaoQualitativa"
        
        Public Shared CreatedOn As String = "CreatedOn"
        
        Public Shared CreatedBy As String = "CreatedBy"
        
        Public Shared ModifiedOn As String = "ModifiedOn"
        
        ''' <summary>
        ''' The last column name must match the ModifiedBy column that is added last in
        ''' GetTableSchema.
        ''' </summary>
        Public Shared ModifiedBy As String = "ModifiedBy"
        
    End Structure
#End Region

End Class
End Namespace
