' Maps one SubSonic ActiveRecord onto the "Ficheiros" table through the "SubSonicProviderImagens"
' provider, and adds a list type whose Filter prunes loaded items in memory. Every Ficheiro
' constructor calls SetSQLProps first, so the shared schema is built and registered with the
' provider before any defaults, loading or column access run. The typed properties read and write
' row values by the column names held in the Columns structure. Insert and Update each build a
' fresh record, copy all eight values into it and save it under the current user's name. Filter
' compares the items' properties against the list's where clauses using reflection.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports GalmelioMais.Core

Namespace DALIMAGENS

#Region "mca_Ficheiros"

''' <summary>
''' One row of Ficheiros; the schema is built once per type and shared by all instances.
''' </summary>
<System.Serializable()> _
Public Class Ficheiro
    Inherits ActiveRecord(Of Ficheiro)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Applies SetDefaults and then marks the record new, so a later Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' When the flag is true, ForceDefaults runs in place of SetDefaults; when it is false, no
    ''' defaults are applied before the record is marked new.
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
    ''' Loads by the primary key (the ID column); unlike the parameterless constructors, this one
    ''' does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by an arbitrary column; pass a name from the Columns structure, such as Columns.Nome,
    ''' to match the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on demand when BaseSchema is still Nothing, so CreateQuery and the typed
    ''' column accessors work even before any instance exists.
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
    ''' The IsSchemaInitialized guard makes this run once per type. The order of the Columns.Add
    ''' calls fixes the indices that the typed column properties use: 0 is ID, 1 is Ficheiro, 2 is
    ''' Nome, and so on up to 7 for ModifiedBy. Reordering these calls would make those accessors
    ''' return the wrong column.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("Ficheiros", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarId As New TableSchema.TableColumn(schema)
            ' ID is a string key of up to 50 characters that is not auto-incremented and not
            ' nullable, so the caller must set Id before saving.
            colvarId.ColumnName = "ID"
            colvarId.DataType = DbType.AnsiString
            colvarId.MaxLength = 50
            colvarId.AutoIncrement = False
            colvarId.IsNullable = False
            colvarId.IsPrimaryKey = True
            colvarId.IsForeignKey = False
            colvarId.IsReadOnly = False

            schema.Columns.Add(colvarId)

            Dim colvarFicheiro As New TableSchema.TableColumn(schema)
            colvarFicheiro.ColumnName = "Ficheiro"
            ' Holds the file content as binary, with no practical length limit.
            colvarFicheiro.DataType = DbType.Binary
            colvarFicheiro.MaxLength = Integer.MaxValue
            colvarFicheiro.AutoIncrement = False
            colvarFicheiro.IsNullable = True
            colvarFicheiro.IsPrimaryKey = False
            colvarFicheiro.IsForeignKey = False
            colvarFicheiro.IsReadOnly = False

            schema.Columns.Add(colvarFicheiro)

            Dim colvarNome As New TableSchema.TableColumn(schema)
            colvarNome.ColumnName = "Nome"
            colvarNome.DataType = DbType.AnsiString
            colvarNome.MaxLength = 200
            colvarNome.AutoIncrement = False
            colvarNome.IsNullable = True
            colvarNome.IsPrimaryKey = False
            colvarNome.IsForeignKey = False
            colvarNome.IsReadOnly = False

            schema.Columns.Add(colvarNome)

            Dim colvarLegenda As New TableSchema.TableColumn(schema)
            colvarLegenda.ColumnName = "Legenda"
            colvarLegenda.DataType = DbType.AnsiString
            colvarLegenda.MaxLength = 400
            colvarLegenda.AutoIncrement = False
            colvarLegenda.IsNullable = True
            colvarLegenda.IsPrimaryKey = False
            colvarLegenda.IsForeignKey = False
            colvarLegenda.IsReadOnly = False

            schema.Columns.Add(colvarLegenda)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            ' Length is not meaningful for DateTime columns, hence zero.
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
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            schema.Columns.Add(colvarModifiedBy)

            ' BaseSchema is assigned before the provider registration, so Schema returns this
            ' instance from now on.
            BaseSchema = schema
            'add this schema to the provider
            '(the provider in turn will add it to the DbSchema for dbs using this provider)
            DataService.Providers("SubSonicProviderImagens").AddSchema("Ficheiros", schema)
        End If
    End Sub
#End Region

#Region "Query Accessor"
    ''' <summary>
    ''' Starts a query bound to this table's schema; it triggers the schema build if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Properties"

    <XmlAttribute("Id")> _
    Public Property Id() As String
        Get
            Return GetColumnValue(Of String)(Columns.Id)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Id, value)
        End Set
    End Property

    ''' <summary>
    ''' The property is named FicheiroX, but it maps to the database column "Ficheiro" through
    ''' Columns.FicheiroX.
    ''' </summary>
    <XmlAttribute("FicheiroX")> _
    Public Property FicheiroX() As Byte()
        Get
            Return GetColumnValue(Of Byte())(Columns.FicheiroX)
        End Get
        Set(ByVal value As Byte())
            SetColumnValue(Columns.FicheiroX, value)
        End Set
    End Property

    <XmlAttribute("Nome")> _
    Public Property Nome() As String
        Get
            Return GetColumnValue(Of String)(Columns.Nome)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Nome, value)
        End Set
    End Property

    <XmlAttribute("Legenda")> _
    Public Property Legenda() As String
        Get
            Return GetColumnValue(Of String)(Columns.Legenda)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Legenda, value)
        End Set
    End Property

    ''' <summary>
    ''' A NULL column reads as 1900-01-01, so a stored date of 1900-01-01 and a NULL look the same
    ''' here; use CreatedOnHasValue to tell them apart.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim temp As DateTime
            Dim tempNullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If (Not tempNullable.HasValue) Then
                temp = New DateTime(1900, 1, 1)
            Else
                temp = tempNullable.Value
            End If
            Return temp
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Reading returns whether the column is non-NULL. Setting False writes NULL. Setting True
    ''' fills in 1900-01-01 only when the column is NULL, so an existing date such as a stored
    ''' 2010-05-03 is kept unchanged.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then Return True
            Return False
        End Get
        Set(ByVal value As Boolean)

            Dim tempNullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not tempNullable.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
    ''' Same NULL-to-1900-01-01 mapping as CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim temp As DateTime
            Dim tempNullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If (Not tempNullable.HasValue) Then
                temp = New DateTime(1900, 1, 1)
            Else
                temp = tempNullable.Value
            End If
            Return temp
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    ''' <summary>
    ''' Same semantics as CreatedOnHasValue, applied to ModifiedOn.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then Return True
            Return False
        End Get
        Set(ByVal value As Boolean)

            Dim tempNullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not tempNullable.HasValue Then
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
    ''' Creates a new record, sets every column and saves it as an insert. Because the date
    ''' parameters are non-nullable DateTime, this path never stores NULL dates. The user name
    ''' passed to Save comes from the HTTP context when one exists, and otherwise from the thread
    ''' principal.
    ''' </summary>
    Public Shared Sub Insert(ByVal varId As String, ByVal varFicheiroX As Byte(), ByVal varNome As String, ByVal varLegenda As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As Ficheiro = New Ficheiro()

        item.Id = varId

        item.FicheiroX = varFicheiroX

        item.Nome = varNome

        item.Legenda = varLegenda

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Builds a record without loading it from the database, so all eight columns, including the
    ''' blob, are overwritten with the given values for the row whose ID equals varId.
    ''' </summary>
    Public Shared Sub Update(ByVal varId As String, ByVal varFicheiroX As Byte(), ByVal varNome As String, ByVal varLegenda As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As Ficheiro = New Ficheiro()

        item.Id = varId

        item.FicheiroX = varFicheiroX

        item.Nome = varNome

        item.Legenda = varLegenda

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Without this line the record stays marked new from the constructor, and Save would
        ' attempt an insert instead of an update.
        item.IsNew = False
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Typed Columns"

    ''' <summary>
    ''' Each typed column accessor returns the schema column by the position it was added in
    ''' GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property IdColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property FicheiroXColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property LegendaColumn() As TableSchema.TableColumn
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
            Return Schema.Columns(7)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Shared constants holding the database column names that the property accessors and
    ''' LoadByParam use.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        Public Shared Id As String = "ID"
        Public Shared FicheiroX As String = "Ficheiro"
        Public Shared Nome As String = "Nome"
        Public Shared Legenda As String = "Legenda"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure

#End Region
End Class

#End Region

#Region "COLLECTION"
''' <summary>
''' In-memory list of FicheiroAtasDCProfissional items; Filter evaluates the list's where clauses
''' against items that are already loaded rather than in SQL.
''' </summary>
<System.Serializable()> _
Public Class FicheiroAtasDCProfissionalCollection
    Inherits ActiveList(Of FicheiroAtasDCProfissional, FicheiroAtasDCProfissionalCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes every item that fails any Equals where clause and returns the same list instance,
    ''' now modified in place. Comparison kinds other than Equals never cause a removal.
    ''' </summary>
    Public Function Filter() As FicheiroAtasDCProfissionalCollection
        ' The loop walks backwards, so removing the item at index i does not shift any index still
        ' to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As FicheiroAtasDCProfissional = Me(i)
            For Each Where As Where In wheres
                Dim remove As Boolean = False
                ' The property is looked up case-insensitively among public instance properties,
                ' so a where clause on "nome" matches a property named Nome.
                Dim pi As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case Where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals treats two Nothing values as equal and is
                            ' type-sensitive: for example, a value "A" against a parameter "A"
                            ' keeps the item, while "A" against "a" removes it.
                            If Not Object.Equals(value, Where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If

                If remove Then

                    ' Once the item is removed, the remaining where clauses are skipped, because
                    ' one failing clause is enough to drop the item.
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

#End Region
End Namespace
