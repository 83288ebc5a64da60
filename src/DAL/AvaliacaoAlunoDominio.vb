' Maps the M_AvaliacaoAlunoDominio table onto a SubSonic ActiveRecord, so each instance is one row
' holding Avaliacao and Data values tied to the FK_LinhaMatriculaModulo and FK_Dominio keys, plus
' audit columns. Every constructor first calls SetSQLProps, which describes the table and
' registers it with the SubSonicProvider. The typed properties then read and write row values by
' the column names kept in Columns. The shared Insert and Update methods build an instance from
' plain arguments and save it under the current user's name. The Column accessors return schema
' columns by their position.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_AvaliacaoAlunoDominio table.
''' </summary>
<Serializable()> _
Public Class AvaliacaoAlunoDominio
    Inherits ActiveRecord(Of AvaliacaoAlunoDominio)
#Region " Default Settings "
    ''' <summary>
    ''' Builds a blank record for insertion. SetDefaults and MarkNew work from the table schema, so
    ''' SetSQLProps comes first. MarkNew makes a later Save insert rather than update.
    ''' </summary>
    Sub New()
        SetSQLProps()        
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Like New() but skips SetDefaults. When useDatabaseDefaults is True, ForceDefaults fills the
    ''' columns from the database defaults instead; when it is False, the columns are left as the
    ''' base class starts them.
    ''' </summary>
    Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' Gives the three constructors that apply default values one shared call path.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads the existing row whose PK_AvaliacaoAlunoDominio equals keyID; defaults are applied
    ''' before LoadByKey reads the row.
    ''' </summary>
    Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching columnName to columnValue. columnName is a database column name,
    ''' such as the strings in Columns, not a property name.
    ''' </summary>
    Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

#Region " Schema and Query Accessor  "

    ''' <summary>
    ''' Every constructor and the Schema property go through here, so the schema is in place before
    ''' any column value is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()        
    End Sub
    ''' <summary>
    ''' Builds the schema on first use, so shared members such as CreateQuery and the column
    ''' accessors work even before any instance has been constructed.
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
    ''' Describes the table in code rather than reading it from the database; once the schema is
    ''' initialized, the whole build is skipped.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_AvaliacaoAlunoDominio", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkAvaliacaoAlunoDominio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkAvaliacaoAlunoDominio.ColumnName = "PK_AvaliacaoAlunoDominio"
            colvarPkAvaliacaoAlunoDominio.DataType = DbType.Int32
            colvarPkAvaliacaoAlunoDominio.MaxLength = 0
            ' The key is the only auto-increment and the only non-nullable column, so Insert never
            ' sets it and leaves it to the database.
            colvarPkAvaliacaoAlunoDominio.AutoIncrement = True
            colvarPkAvaliacaoAlunoDominio.IsNullable = False
            colvarPkAvaliacaoAlunoDominio.IsPrimaryKey = True
            colvarPkAvaliacaoAlunoDominio.IsForeignKey = False
            colvarPkAvaliacaoAlunoDominio.IsReadOnly = False
            schema.Columns.Add(colvarPkAvaliacaoAlunoDominio)

            Dim colvarFkLinhaMatriculaModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkLinhaMatriculaModulo.ColumnName = "FK_LinhaMatriculaModulo"
            colvarFkLinhaMatriculaModulo.DataType = DbType.Int32
            colvarFkLinhaMatriculaModulo.MaxLength = 0
            colvarFkLinhaMatriculaModulo.AutoIncrement = False
            colvarFkLinhaMatriculaModulo.IsNullable = True
            colvarFkLinhaMatriculaModulo.IsPrimaryKey = False
            ' The FK_ columns are plain nullable integers here; none is flagged as a foreign key,
            ' so the schema describes no relation to other tables.
            colvarFkLinhaMatriculaModulo.IsForeignKey = False
            colvarFkLinhaMatriculaModulo.IsReadOnly = False
            schema.Columns.Add(colvarFkLinhaMatriculaModulo)

            Dim colvarFkDominio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkDominio.ColumnName = "FK_Dominio"
            colvarFkDominio.DataType = DbType.Int32
            colvarFkDominio.MaxLength = 0
            colvarFkDominio.AutoIncrement = False
            colvarFkDominio.IsNullable = True
            colvarFkDominio.IsPrimaryKey = False
            colvarFkDominio.IsForeignKey = False
            colvarFkDominio.IsReadOnly = False
            schema.Columns.Add(colvarFkDominio)

            Dim colvarAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAvaliacao.ColumnName = "Avaliacao"
            colvarAvaliacao.DataType = DbType.Int32
            colvarAvaliacao.MaxLength = 0
            colvarAvaliacao.AutoIncrement = False
            colvarAvaliacao.IsNullable = True
            colvarAvaliacao.IsPrimaryKey = False
            colvarAvaliacao.IsForeignKey = False
            colvarAvaliacao.IsReadOnly = False
            schema.Columns.Add(colvarAvaliacao)

            Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarData.ColumnName = "Data"
            ' Data and the audit dates are nullable DateTime columns; their properties report null
            ' as 1 January 1900.
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schema.Columns.Add(colvarData)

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
            ' CreatedBy and ModifiedBy are ANSI strings limited to 50 characters in the schema.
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
            
            ' From here on, Schema returns this table. Registering it with the provider lets
            ' queries resolve M_AvaliacaoAlunoDominio by name.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_AvaliacaoAlunoDominio",schema)
        End If
    End Sub
    
    
    ''' <summary>
    ''' Starts a SubSonic Query on this table. It goes through Schema, so the table is described and
    ''' registered even if no instance exists yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region
    
#Region " Props "
          
    ''' <summary>
    ''' The key is read as a plain Integer because its column is not nullable. The XML attribute
    ''' uses the property's casing, not the column's.
    ''' </summary>
    <XmlAttribute("Pk_AvaliacaoAlunoDominio")> _
    Public Property Pk_AvaliacaoAlunoDominio() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_AvaliacaoAlunoDominio)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_AvaliacaoAlunoDominio, value)
        End Set
    End Property
      
    ''' <summary>
    ''' Nullable integer columns are exposed as Integer, with 0 standing for a database null. Use
    ''' Fk_LinhaMatriculaModuloHasValue to tell a stored 0 from a null.
    ''' </summary>
    <XmlAttribute("Fk_LinhaMatriculaModulo")> _
    Public Property Fk_LinhaMatriculaModulo() As Integer
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo)
            If tempValue.HasValue Then Return tempValue.Value Else Return 0
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_LinhaMatriculaModulo, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Reports whether the column holds a value. Setting False writes null. Setting True writes 0
    ''' only when the column is currently null and keeps an existing value: null becomes 0, but 7
    ''' stays 7.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_LinhaMatriculaModuloHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo)
            If Not value Then
                SetColumnValue(Columns.Fk_LinhaMatriculaModulo, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Fk_LinhaMatriculaModulo, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Uses the same null-to-0 mapping as Fk_LinhaMatriculaModulo.
    ''' </summary>
    <XmlAttribute("Fk_Dominio")> _
    Public Property Fk_Dominio() As Integer
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Dominio)
            If tempValue.HasValue Then Return tempValue.Value Else Return 0
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Dominio, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False clears FK_Dominio to null; True seeds 0 only if the column is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_DominioHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Dominio).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Dominio)
            If Not value Then
                SetColumnValue(Columns.Fk_Dominio, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Fk_Dominio, 0)
            End If
        End Set
    End Property

        
    ''' <summary>
    ''' Avaliacao reads 0 both for a stored 0 and for null; AvaliacaoHasValue separates the two
    ''' cases.
    ''' </summary>
    <XmlAttribute("Avaliacao")> _
    Public Property Avaliacao() As Integer
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Avaliacao)
            If tempValue.HasValue Then Return tempValue.Value Else Return 0
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Avaliacao, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False writes null to Avaliacao; True writes 0 only when no value is stored.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AvaliacaoHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Avaliacao).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Avaliacao)
            If Not value Then
                SetColumnValue(Columns.Avaliacao, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Avaliacao, 0)
            End If
        End Set
    End Property

        
    ''' <summary>
    ''' A null Data reads back as 1 January 1900 instead of failing, so that date means a missing
    ''' value unless DataHasValue is True.
    ''' </summary>
    <XmlAttribute("Data")> _
    Public Property Data() As DateTime
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
            If tempValue.HasValue Then Return tempValue.Value Else Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Data, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Setting True on a null Data seeds 1 January 1900, the same value the getter reports for
    ''' null; a date already stored is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DataHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
            If Not value Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

        
    ''' <summary>
    ''' CreatedOn follows the same null-to-1900 rule as Data.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If tempValue.HasValue Then Return tempValue.Value Else Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False clears CreatedOn; True seeds 1 January 1900 only when it is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

        
    ''' <summary>
    ''' String columns pass straight through, with no default mapping and no HasValue companion.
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
    ''' ModifiedOn follows the same null-to-1900 rule as Data.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If tempValue.HasValue Then Return tempValue.Value Else Return New DateTime(1900, 1, 1)
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False clears ModifiedOn; True seeds 1 January 1900 only when it is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not tempValue.HasValue Then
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


    '''<summary>
    '''Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varFk_Dominio As Integer, ByVal varAvaliacao As Integer, ByVal varData As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' The arguments are not nullable, so every nullable integer and date column is written
        ' with a value, never null. The primary key is left unset because the database generates
        ' it.
        Dim item As New AvaliacaoAlunoDominio()
     
        item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
     
        item.Fk_Dominio = varFk_Dominio
     
        item.Avaliacao = varAvaliacao
     
        item.Data = varData
     
        item.CreatedOn = varCreatedOn
     
        item.CreatedBy = varCreatedBy
     
        item.ModifiedOn = varModifiedOn
     
        item.ModifiedBy = varModifiedBy
    
     
        ' Uses the web request's user when running under ASP.NET and otherwise the thread
        ' principal, and passes that name to Save as the acting user.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    '''<summary>
    '''Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_AvaliacaoAlunoDominio As Integer, ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varFk_Dominio As Integer, ByVal varAvaliacao As Integer, ByVal varData As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' Builds a fresh object instead of loading the row, so every listed column is overwritten
        ' with the arguments, including CreatedOn and CreatedBy.
        Dim item As New AvaliacaoAlunoDominio()
     
        ' The primary key selects which row Save updates.
        item.Pk_AvaliacaoAlunoDominio = varPk_AvaliacaoAlunoDominio
     
        item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
     
        item.Fk_Dominio = varFk_Dominio
     
        item.Avaliacao = varAvaliacao
     
        item.Data = varData
     
        item.CreatedOn = varCreatedOn
     
        item.CreatedBy = varCreatedBy
     
        item.ModifiedOn = varModifiedOn
     
        item.ModifiedBy = varModifiedBy
     
        ' New() marked the object as new. Without clearing IsNew here, Save would insert another
        ' row instead of updating the one with this key.
        item.IsNew = False
    
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region " Columns "
#Region " Columns Struct"
    ''' <summary>
    ''' Holds the database column names used by the typed properties and by callers building
    ''' queries; these strings, not the property names, must match the table.
    ''' </summary>
    Public Structure Columns
        
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, so x is what lets
        ''' this structure of shared names compile.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_AvaliacaoAlunoDominio As String = "PK_AvaliacaoAlunoDominio"
        Public Shared Fk_LinhaMatriculaModulo As String = "FK_LinhaMatriculaModulo"
        Public Shared Fk_Dominio As String = "FK_Dominio"
        Public Shared Avaliacao As String = "Avaliacao"
        Public Shared Data As String = "Data"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region

#Region " Column Accessors "
    ''' <summary>
    ''' Each accessor returns a column by its position in GetTableSchema, so its index must follow
    ''' the order in which the columns were added there.
    ''' </summary>
    Public Shared ReadOnly Property Pk_AvaliacaoAlunoDominioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
        
    Public Shared ReadOnly Property Fk_LinhaMatriculaModuloColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
        
    Public Shared ReadOnly Property Fk_DominioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
        
    Public Shared ReadOnly Property AvaliacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
        
    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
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
        
    ''' <summary>
    ''' Index 8 is the last of the nine columns added.
    ''' </summary>
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
        
#End Region
#End Region
   
End Class
End Namespace
