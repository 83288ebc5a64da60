' Maps the dbo.D_LicencaWeb table as a SubSonic ActiveRecord. Every constructor first builds and
' registers the shared table schema, which happens once per type. It then either applies defaults
' and marks the record new, or loads an existing row by key or by column. Properties read and
' write column values by name through the Columns structure. Nullable columns are exposed as plain
' values with a fallback, plus a companion HasValue flag that tells a stored null from the
' fallback. Shared Insert and Update build a record from arguments and save it under the current
' web or thread user's name.
Option Strict off
Option Explicit On

Imports System
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region " LicencaWeb Class "
''' <summary>
''' This is an ActiveRecord class which wraps the D_LicencaWeb table.
''' </summary>
<Serializable()> _
Public Class LicencaWeb
    Inherits ActiveRecord(Of LicencaWeb)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds the schema, applies defaults, then marks the record new, so a later Save inserts a
    ''' row instead of updating one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' When useDatabaseDefaults is True, ForceDefaults replaces SetDefaults. When it is False, no
    ''' defaults are applied at all before the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then ForceDefaults()
        MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are set first and then overwritten by whatever row LoadByKey finds for the primary
    ''' key.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column name and value rather than by the primary key. Defaults are
    ''' again applied before the load.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor  "
    ''' <summary>
    ''' Builds the schema on demand when BaseSchema is still Nothing. This lets shared members such
    ''' as CreateQuery and the typed column accessors work before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                 SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' The IsSchemaInitialized guard keeps the column list from being built and registered
        ' again on later constructions.
        If IsSchemaInitialized = False Then

            ' Binds the table to the provider named SubSonicProvider, which must be configured for
            ' schema building and all queries.
            Dim schemaTable As New TableSchema.Table("D_LicencaWeb", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            '//columns

            Dim colvarPk_LicencaWeb As New TableSchema.TableColumn(schemaTable)
            colvarPk_LicencaWeb.ColumnName = "PK_LicencaWeb"
            colvarPk_LicencaWeb.DataType = DbType.Int32
            colvarPk_LicencaWeb.MaxLength = 0
            ' The key is auto-incremented by the database, which is why Insert never assigns
            ' Pk_LicencaWeb.
            colvarPk_LicencaWeb.AutoIncrement = true
            colvarPk_LicencaWeb.IsNullable = false
            colvarPk_LicencaWeb.IsPrimaryKey = true
            colvarPk_LicencaWeb.IsForeignKey = false
            colvarPk_LicencaWeb.IsReadOnly = false

            schemaTable.Columns.Add(colvarPk_LicencaWeb)

            Dim colvarFk_Escola As New TableSchema.TableColumn(schemaTable)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = false
            ' FK_Escola is a nullable integer; the Fk_Escola property maps its null to 0.
            colvarFk_Escola.IsNullable = true
            colvarFk_Escola.IsPrimaryKey = false
            colvarFk_Escola.IsForeignKey = false
            colvarFk_Escola.IsReadOnly = false

            schemaTable.Columns.Add(colvarFk_Escola)

            Dim colvarLicenca As New TableSchema.TableColumn(schemaTable)
            colvarLicenca.ColumnName = "Licenca"
            colvarLicenca.DataType = DbType.AnsiString
            ' Integer.MaxValue marks Licenca as text with no fixed length, unlike the 50-character
            ' audit and Versao columns.
            colvarLicenca.MaxLength = Integer.MaxValue
            colvarLicenca.AutoIncrement = false
            colvarLicenca.IsNullable = true
            colvarLicenca.IsPrimaryKey = false
            colvarLicenca.IsForeignKey = false
            colvarLicenca.IsReadOnly = false

            schemaTable.Columns.Add(colvarLicenca)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = false
            colvarCreatedOn.IsNullable = true
            colvarCreatedOn.IsPrimaryKey = false
            colvarCreatedOn.IsForeignKey = false
            colvarCreatedOn.IsReadOnly = false

            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = false
            colvarCreatedBy.IsNullable = true
            colvarCreatedBy.IsPrimaryKey = false
            colvarCreatedBy.IsForeignKey = false
            colvarCreatedBy.IsReadOnly = false

            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = false
            colvarModifiedOn.IsNullable = true
            colvarModifiedOn.IsPrimaryKey = false
            colvarModifiedOn.IsForeignKey = false
            colvarModifiedOn.IsReadOnly = false

            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = false
            colvarModifiedBy.IsNullable = true
            colvarModifiedBy.IsPrimaryKey = false
            colvarModifiedBy.IsForeignKey = false
            colvarModifiedBy.IsReadOnly = false

            schemaTable.Columns.Add(colvarModifiedBy)

            Dim colvarVersao As New TableSchema.TableColumn(schemaTable)
            colvarVersao.ColumnName = "Versao"
            colvarVersao.DataType = DbType.AnsiString
            colvarVersao.MaxLength = 50
            colvarVersao.AutoIncrement = false
            colvarVersao.IsNullable = true
            colvarVersao.IsPrimaryKey = false
            colvarVersao.IsForeignKey = false
            colvarVersao.IsReadOnly = false

            schemaTable.Columns.Add(colvarVersao)

            ' BaseSchema is assigned before registration, so later Schema calls find it and skip
            ' rebuilding.
            BaseSchema = schemaTable
            '// add this schema to the provider
            '// so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_LicencaWeb", schemaTable)
        End If
    End Sub
    
    Public Shared Function CreateQuery() As Query
        ' Goes through Schema rather than BaseSchema so the schema is built first if needed.
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
          
    <XmlAttribute("Pk_LicencaWeb")> _
    Public Property Pk_LicencaWeb() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_LicencaWeb)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_LicencaWeb,value)
        End Set
    End Property
      
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
        ' A null FK_Escola reads as 0, which cannot be told apart from a stored 0; check
        ' Fk_EscolaHasValue for that.
        Dim oValue as System.Nullable(of Integer) = GetColumnValue(of System.Nullable(of Integer))(Columns.Fk_Escola)
            Return If(oValue.HasValue, oValue.Value, 0)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola,value)
        End Set
    End Property

    <XmlIgnore()> _
    Public property Fk_EscolaHasValue() as Boolean
        get
            return If(GetColumnValue(of System.Nullable(of Integer))(Columns.Fk_Escola).HasValue, True, False)
        end get
        set(ByVal value As Boolean)
        dim oValue as system.nullable(of Integer) = GetColumnValue(of System.Nullable(of Integer))(Columns.Fk_Escola)
        ' False stores a database null. True only fills a null with 0 and never overwrites an
        ' existing value. For example, null becomes 0, but 7 stays 7.
        if not value then
            SetColumnValue(Columns.Fk_Escola, nothing)
        elseif value and not oValue.HasValue then
            SetColumnValue(Columns.Fk_Escola, 0)
        end if
        end set
    end property
         
    <XmlAttribute("Licenca")> _
    Public Property Licenca() As String
        Get
            Return GetColumnValue(Of String)(Columns.Licenca)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Licenca,value)
        End Set
    End Property
      
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
        Dim oValue as System.Nullable(of DateTime) = GetColumnValue(of System.Nullable(of DateTime))(Columns.CreatedOn)
            ' A null CreatedOn reads as the fallback DateTime built here; CreatedOnHasValue tells
            ' it apart from a real stored value.
            Return If(oValue.HasValue, oValue.Value, New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn,value)
        End Set
    End Property

    <XmlIgnore()> _
    Public property CreatedOnHasValue() as Boolean
        get
            return If(GetColumnValue(of System.Nullable(of DateTime))(Columns.CreatedOn).HasValue, True, False)
        end get
        set(ByVal value As Boolean)
        dim oValue as system.nullable(of DateTime) = GetColumnValue(of System.Nullable(of DateTime))(Columns.CreatedOn)
        if not value then
            SetColumnValue(Columns.CreatedOn, nothing)
        elseif value and not oValue.HasValue then
            ' Fills a null with the same fallback the getter returns, so reading back after
            ' setting True gives a consistent value.
            SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
        end if
        end set
    end property
         
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy,value)
        End Set
    End Property
      
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
        Dim oValue as System.Nullable(of DateTime) = GetColumnValue(of System.Nullable(of DateTime))(Columns.ModifiedOn)
            ' Same null-to-fallback rule as CreatedOn; pair it with ModifiedOnHasValue.
            Return If(oValue.HasValue, oValue.Value, New DateTime(1900, 1, 1))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn,value)
        End Set
    End Property

    <XmlIgnore()> _
    Public property ModifiedOnHasValue() as Boolean
        get
            return If(GetColumnValue(of System.Nullable(of DateTime))(Columns.ModifiedOn).HasValue, True, False)
        end get
        set(ByVal value As Boolean)
        dim oValue as system.nullable(of DateTime) = GetColumnValue(of System.Nullable(of DateTime))(Columns.ModifiedOn)
        if not value then
            SetColumnValue(Columns.ModifiedOn, nothing)
        elseif value and not oValue.HasValue then
            ' Like the other HasValue setters, True leaves an existing ModifiedOn untouched and
            ' only replaces a null.
            SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
        end if
        end set
    end property
         
    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy,value)
        End Set
    End Property
      
    <XmlAttribute("Versao")> _
    Public Property Versao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Versao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Versao,value)
        End Set
    End Property
      
#End Region

#Region " Shared Query Methods "

''' <summary>
''' Creates a new record, so Save inserts it and the database assigns the key. Because Fk_Escola
''' takes a plain Integer, this path can store 0 but never null.
''' </summary>
Public Shared Sub Insert(varFk_Escola as Integer,varLicenca as String,varCreatedOn as DateTime,varCreatedBy as String,varModifiedOn as DateTime,varModifiedBy as String,varVersao as String)
    Dim item as New LicencaWeb()
    
     item.Fk_Escola = varFk_Escola
     item.Licenca = varLicenca
     item.CreatedOn = varCreatedOn
     item.CreatedBy = varCreatedBy
     item.ModifiedOn = varModifiedOn
     item.ModifiedBy = varModifiedBy
     item.Versao = varVersao
    
    ' HttpContext.Current is Nothing outside a web request, so the thread principal's name is used
    ' instead as the user passed to Save.
    If HttpContext.Current IsNot Nothing Then
        item.Save(HttpContext.Current.User.Identity.Name)
    else
        item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
    End If
    
End Sub

''' <summary>
''' Writes every column of the row with the given key without loading it first. Any argument
''' overwrites the stored value, so a caller must pass the current values for fields it does not
''' mean to change.
''' </summary>
Public Shared Sub Update(varPk_LicencaWeb as Integer,varFk_Escola as Integer,varLicenca as String,varCreatedOn as DateTime,varCreatedBy as String,varModifiedOn as DateTime,varModifiedBy as String,varVersao as String)
    Dim item as New LicencaWeb()
    
     item.Pk_LicencaWeb = varPk_LicencaWeb
     item.Fk_Escola = varFk_Escola
     item.Licenca = varLicenca
     item.CreatedOn = varCreatedOn
     item.CreatedBy = varCreatedBy
     item.ModifiedOn = varModifiedOn
     item.ModifiedBy = varModifiedBy
     item.Versao = varVersao
    ' Clearing IsNew turns Save into an update instead of an insert, even though the record was
    ' built with the new-record constructor.
    item.IsNew = false
    
    ' Uses the same choice of user name as Insert: the web user inside a request, otherwise the
    ' thread principal.
    If HttpContext.Current IsNot Nothing Then
        item.Save(HttpContext.Current.User.Identity.Name)
    else
        item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
    End If

End Sub

#End Region

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_LicencaWebColumn() As TableSchema.TableColumn
        Get
            ' Column indexes follow the order of Columns.Add in GetTableSchema: 0 is PK_LicencaWeb
            ' and 7 is Versao. Reordering those adds changes what each accessor returns.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property LicencaColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property VersaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

#End Region

#Region "Columns Struct"
''' <summary>
''' The shared strings must match the ColumnName values registered in GetTableSchema, because the
''' properties and Filter-style lookups pass them to GetColumnValue and SetColumnValue.
''' </summary>
Public Structure Columns
    
        Public x as Integer
        ''' <summary>
        ''' The key name keeps the schema's PK_ upper-case spelling, while the property is named
        ''' Pk_LicencaWeb.
        ''' </summary>
        Public Shared Pk_LicencaWeb as String = "PK_LicencaWeb"
        Public Shared Fk_Escola as String = "FK_Escola"
        Public Shared Licenca as String = "Licenca"
        Public Shared CreatedOn as String = "CreatedOn"
        Public Shared CreatedBy as String = "CreatedBy"
        Public Shared ModifiedOn as String = "ModifiedOn"
        Public Shared ModifiedBy as String = "ModifiedBy"
        Public Shared Versao as String = "Versao"
End Structure

#End Region
End Class
#End Region
End Namespace
