' Maps rows of the D_TipoTransporte table to TipoTransporte objects built on SubSonic's
' ActiveRecord. Each constructor first builds the table schema once and registers it with the
' SubSonicProvider. It then either marks a fresh record as new or loads an existing row by key or
' by column value. Typed properties read and write column values through the names held in the
' Columns structure. The shared Insert and Update helpers fill a new instance from their arguments
' and save it under the web user's name or, outside a web request, the thread principal's name.
Imports Model, System.Transactions, System.Web.HttpContext
Imports GalmelioMais.Core, GalmelioMais.Core.Ext
Imports SubSonic
Imports System.Xml.Serialization
Namespace DAL

''' <summary>
''' ActiveRecord class for the D_TipoTransporte table.
''' </summary>

<Serializable()> _
Public Class TipoTransporte
    Inherits ActiveRecord(Of TipoTransporte)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' The schema is built before SetDefaults so defaults are applied against a registered table.
    ''' The record is marked new last, so a later Save inserts it instead of updating.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        Me.MarkNew()
    End Sub


    ''' <summary>
    ''' With False, no default step runs at all, so every column starts unset. With True,
    ''' ForceDefaults is used instead of SetDefaults. Either way the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        Me.MarkNew()
    End Sub


    ''' <summary>
    ''' This is the default step shared by the parameterless, key and column constructors.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Defaults are applied first and LoadByKey runs after, so values read from the matching row
    ''' replace them. The record is not marked new here.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Works like the key constructor but picks the row by a column value, e.g. ("Ordem", 3) loads
    ''' a row whose Ordem is 3.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor and the Schema property call this. The guard inside GetTableSchema keeps
    ''' repeated calls from rebuilding the table.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so shared members such as CreateQuery and the column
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

    Private Shared Sub GetTableSchema()
        ' The IsSchemaInitialized guard makes the table and its columns be built and registered
        ' once per type, not once per instance.
        If Not IsSchemaInitialized Then
            'Schema declaration

            Dim schema As New TableSchema.Table("D_TipoTransporte", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' Columns are added in the order PK, Codigo_Transporte_Dordazo, Ordem, Designacao,
            ' ID_DAPP. The column accessors at the end read them by index 0 to 4, so reordering
            ' here changes what they return.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkTipoTransporte As New TableSchema.TableColumn(schema)
            ' This is an auto-increment primary key assigned by the database, which is why Insert
            ' never sets Pk_TipoTransporte.
            colvarPkTipoTransporte.ColumnName = "PK_TipoTransporte"
            colvarPkTipoTransporte.DataType = DbType.Int32
            colvarPkTipoTransporte.MaxLength = 0
            colvarPkTipoTransporte.AutoIncrement = True
            colvarPkTipoTransporte.IsNullable = False
            colvarPkTipoTransporte.IsPrimaryKey = True
            colvarPkTipoTransporte.IsForeignKey = False
            colvarPkTipoTransporte.IsReadOnly = False
            schema.Columns.Add(colvarPkTipoTransporte)

            Dim colvarCodigoTransporteDordazo As New TableSchema.TableColumn(schema)
            colvarCodigoTransporteDordazo.ColumnName = "Codigo_Transporte_Dordazo"
            ' Nullable ANSI text limited to 50 characters, so a record without a code can be
            ' saved.
            colvarCodigoTransporteDordazo.DataType = DbType.AnsiString
            colvarCodigoTransporteDordazo.MaxLength = 50
            colvarCodigoTransporteDordazo.AutoIncrement = False
            colvarCodigoTransporteDordazo.IsNullable = True
            colvarCodigoTransporteDordazo.IsPrimaryKey = False
            colvarCodigoTransporteDordazo.IsForeignKey = False
            colvarCodigoTransporteDordazo.IsReadOnly = False
            schema.Columns.Add(colvarCodigoTransporteDordazo)

            Dim colvarOrdem As New TableSchema.TableColumn(schema)
            colvarOrdem.ColumnName = "Ordem"
            ' Ordem and ID_DAPP are nullable integers. That is why their properties pair a plain
            ' Integer getter with a HasValue flag.
            colvarOrdem.DataType = DbType.Int32
            colvarOrdem.MaxLength = 0
            colvarOrdem.AutoIncrement = False
            colvarOrdem.IsNullable = True
            colvarOrdem.IsPrimaryKey = False
            colvarOrdem.IsForeignKey = False
            colvarOrdem.IsReadOnly = False
            schema.Columns.Add(colvarOrdem)

            Dim colvarDesignacao As New TableSchema.TableColumn(schema)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            ' Designacao allows up to 255 ANSI characters, five times the 50 allowed for
            ' Codigo_Transporte_Dordazo.
            colvarDesignacao.MaxLength = 255
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schema.Columns.Add(colvarDesignacao)

            Dim colvarId_Dapp As New TableSchema.TableColumn(schema)
            ' The database name is upper-case ID_DAPP while the property and Columns field are
            ' Id_Dapp. The Columns string is what ties them together.
            colvarId_Dapp.ColumnName = "ID_DAPP"
            colvarId_Dapp.DataType = DbType.Int32
            colvarId_Dapp.MaxLength = 0
            colvarId_Dapp.AutoIncrement = False
            colvarId_Dapp.IsNullable = True
            colvarId_Dapp.IsPrimaryKey = False
            colvarId_Dapp.IsForeignKey = False
            colvarId_Dapp.IsReadOnly = False
            schema.Columns.Add(colvarId_Dapp)

            ' BaseSchema is set before registration with the provider, so the Schema property
            ' already returns this table when AddSchema runs.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_TipoTransporte", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query over the whole table. Schema is read through the property, so the table is
    ''' built if no instance has been created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_TipoTransporte")> _
    Public Property Pk_TipoTransporte() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_TipoTransporte)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_TipoTransporte, value)
        End Set
    End Property

  
    <XmlAttribute("Codigo_Transporte_Dordazo")> _
    Public Property Codigo_Transporte_Dordazo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Codigo_Transporte_Dordazo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Codigo_Transporte_Dordazo, value)
        End Set
    End Property

 
    <XmlAttribute("Ordem")> _
    Public Property Ordem() As Integer
        Get
            ' A NULL Ordem is returned as 0, so this getter cannot tell NULL from a stored 0. Use
            ' OrdemHasValue to tell them apart.
            Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
            If Not tmpValue.HasValue Then
                Return 0
            Else
                Return tmpValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Any assignment stores a real number, making the column non-null. Clearing it back to
            ' NULL goes through OrdemHasValue = False.
            SetColumnValue(Columns.Ordem, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property OrdemHasValue() As Boolean
        Get
            ' True only when the column holds a number, including 0.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim tmpField As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
            ' False clears the column to NULL. True only fills a NULL with 0 and leaves an
            ' existing number alone, e.g. Ordem 7 stays 7 while NULL becomes 0.
            If Not value Then
                SetColumnValue(Columns.Ordem, Nothing)
            ElseIf value And Not tmpField.HasValue Then
                SetColumnValue(Columns.Ordem, 0)
            End If
        End Set
    End Property


    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

   
    <XmlAttribute("Id_Dapp")> _
    Public Property Id_Dapp() As Integer
        Get
            ' Same NULL-to-0 mapping as Ordem: a NULL ID_DAPP reads as 0.
            Dim tmpValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Dapp)
            If Not tmpValue.HasValue Then
                Return 0
            Else
                Return tmpValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Dapp, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_DappHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Dapp).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim tmpField As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Dapp)
            ' Mirrors OrdemHasValue. False writes NULL, True on a NULL writes 0, and True on a set
            ' value changes nothing.
            If Not value Then
                SetColumnValue(Columns.Id_Dapp, Nothing)
            ElseIf value And Not tmpField.HasValue Then
                SetColumnValue(Columns.Id_Dapp, 0)
            End If
        End Set
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' GetColumnValue and SetColumnValue find columns by these exact strings. A string that differs
    ''' from the ColumnName in GetTableSchema breaks its property.
    ''' </summary>
    Public Structure Columns

        Shared Pk_TipoTransporte As String = "PK_TipoTransporte"
        Shared Codigo_Transporte_Dordazo As String = "Codigo_Transporte_Dordazo"
        Shared Ordem As String = "Ordem"
        Shared Designacao As String = "Designacao"
        Shared Id_Dapp As String = "ID_DAPP"
        Dim x As Integer
    End Structure
#End Region

#Region "Typed Methods"


    ''' <summary>
    ''' Builds through the parameterless constructor, so defaults are applied and the record is
    ''' marked new before any field is filled; the key is left to the database. Because Ordem and
    ''' Id_Dapp are Integer parameters, this path always stores numbers for them, never NULL.
    ''' </summary>
    Public Shared Sub Insert(ByVal varCodigo_Transporte_Dordazo As String, ByVal varOrdem As Integer, ByVal varDesignacao As String, ByVal varId_Dapp As Integer)
        Dim item As New TipoTransporte()
        item.Codigo_Transporte_Dordazo = varCodigo_Transporte_Dordazo
        item.Ordem = varOrdem
        item.Designacao = varDesignacao
        item.Id_Dapp = varId_Dapp
        ' Save gets the web request's user name when an HttpContext exists, and the thread
        ' principal's name otherwise, e.g. for code running outside a request.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


    ''' <summary>
    ''' Sets IsNew to False instead of loading the row, so Save writes the passed values against
    ''' varPk_TipoTransporte. All four non-key columns are overwritten with the arguments, and Ordem
    ''' and Id_Dapp cannot be set to NULL this way.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_TipoTransporte As Integer, ByVal varCodigo_Transporte_Dordazo As String, ByVal varOrdem As Integer, ByVal varDesignacao As String, ByVal varId_Dapp As Integer)
        Dim item As New TipoTransporte()
        item.Pk_TipoTransporte = varPk_TipoTransporte
        item.Codigo_Transporte_Dordazo = varCodigo_Transporte_Dordazo
        item.Ordem = varOrdem
        item.Designacao = varDesignacao
        item.Id_Dapp = varId_Dapp
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region "Schema Accessor"
    ''' <summary>
    ''' Returns the TableColumn object rather than its name, for callers that need its type, length
    ''' or key flags.
    ''' </summary>
    Public Shared ReadOnly Property Pk_TipoTransporteColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property


    Public Shared ReadOnly Property Codigo_Transporte_DordazoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property


    Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property


    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property


    Public Shared ReadOnly Property Id_DappColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

#End Region

End Class

End Namespace
