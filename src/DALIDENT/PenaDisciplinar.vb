' Maps the dbo.D_PenaDisciplinar table onto a SubSonic ActiveRecord class, PenaDisciplinar, and an
' ActiveList collection, PenaDisciplinarCollection. The table schema is built lazily by
' GetTableSchema, cached in BaseSchema and registered with the "SubSonicProviderIdentificacao"
' provider. Every constructor, Schema, CreateQuery and the typed column accessors reach that
' schema before touching columns. Properties read and write column values by the names held in the
' Columns structure, and nullable integer and date columns appear as plain values with a paired
' HasValue flag. Shared Insert and Update build a record from arguments and save it under the
' caller's identity.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DALIDENT
''' <summary>
''' Strongly-typed collection for the PenaDisciplinar class.
''' </summary>
<Serializable()> _
Public Class PenaDisciplinarCollection
    Inherits ActiveList(Of PenaDisciplinar, PenaDisciplinarCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes loaded items in memory that fail any Equals condition in wheres, and returns this
    ''' same collection rather than a copy. It walks from the last index down so a removal never
    ''' shifts an index still to be visited: with items at 0, 1 and 2, removing item 2 leaves 1 and
    ''' 0 where they were. Each condition's ColumnName is looked up as a public instance property,
    ''' ignoring case. Comparisons other than Equals never cause removal.
    ''' </summary>
    Public Function Filter() As PenaDisciplinarCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As PenaDisciplinar = Me(i)
            For Each whereItem As Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType.GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case whereItem.Comparison
                        Case Comparison.Equals
                            ' Object.Equals treats two Nothing values as equal and compares boxed
                            ' values by type as well, so an Integer 5 against a Long 5 counts as
                            ' different and the item is removed.
                            If Not Object.Equals(val, whereItem.ParameterValue) Then remove = True
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' Once the item is removed, the remaining conditions are skipped so the same
                    ' item is not removed a second time.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function


End Class
''' <summary>
''' This is an ActiveRecord class which wraps the D_PenaDisciplinar table.
''' </summary>
<Serializable()> _
Public Class PenaDisciplinar
    Inherits ActiveRecord(Of PenaDisciplinar)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Prepares a blank record: ensures the schema exists, applies the SetDefaults column defaults,
    ''' then marks the record new so that Save inserts a row.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' When useDatabaseDefaults is True, ForceDefaults is used in place of SetDefaults. When it is
    ''' False, no defaults are applied at all before the record is marked new.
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
    ''' Loads the row whose primary key equals keyID. SetSQLProps runs first because LoadByKey needs
    ''' the column definitions in BaseSchema.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row matching columnName = columnValue, after setting defaults, so any column the
    ''' load does not fill keeps its default.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' A shared entry point to schema construction, called before any column access in the
    ''' constructors and in Schema.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema on first use, so the typed column properties and CreateQuery work
            ' even before any instance has been created.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' Guards construction so the column list is built and registered once per type, and later
        ' calls return without doing anything.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_PenaDisciplinar", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_PenaDisciplinar As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' The order of the Adds below fixes the column indexes that the typed column
            ' properties rely on: PK_PenaDisciplinar 0, Codigo 1, Descricao 2, FK_Escola 3,
            ' CreatedOn 4, CreatedBy 5, ModifiedOn 6, ModifiedBy 7, DeletedOn 8, DeletedBy 9.
            ' Reordering them shifts every accessor.
            colvarPk_PenaDisciplinar.ColumnName = "PK_PenaDisciplinar"
            colvarPk_PenaDisciplinar.DataType = DbType.Int32
            colvarPk_PenaDisciplinar.MaxLength = 0
            ' An auto-increment primary key: the database supplies the value on insert, so Insert
            ' never sets it.
            colvarPk_PenaDisciplinar.AutoIncrement = True
            colvarPk_PenaDisciplinar.IsNullable = False
            colvarPk_PenaDisciplinar.IsPrimaryKey = True
            colvarPk_PenaDisciplinar.IsForeignKey = False
            colvarPk_PenaDisciplinar.IsReadOnly = False
            schema.Columns.Add(colvarPk_PenaDisciplinar)

            Dim colvarCodigo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodigo.ColumnName = "Codigo"
            colvarCodigo.DataType = DbType.AnsiString
            ' AnsiString with MaxLength 50, which is a limit in characters of single-byte text;
            ' Descricao allows 255 and the audit name columns 250.
            colvarCodigo.MaxLength = 50
            colvarCodigo.AutoIncrement = False
            colvarCodigo.IsNullable = True
            colvarCodigo.IsPrimaryKey = False
            colvarCodigo.IsForeignKey = False
            colvarCodigo.IsReadOnly = False
            schema.Columns.Add(colvarCodigo)

            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            colvarDescricao.MaxLength = 255
            colvarDescricao.AutoIncrement = False
            colvarDescricao.IsNullable = True
            colvarDescricao.IsPrimaryKey = False
            colvarDescricao.IsForeignKey = False
            colvarDescricao.IsReadOnly = False
            schema.Columns.Add(colvarDescricao)

            Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            ' FK_Escola is nullable here, which is why the Fk_Escola property reads it as Integer?
            ' and exposes Fk_EscolaHasValue.
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schema.Columns.Add(colvarFk_Escola)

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
            colvarCreatedBy.MaxLength = 250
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
            colvarModifiedBy.MaxLength = 250
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 250
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schema.Columns.Add(colvarDeletedBy)


            ' The finished table is cached in BaseSchema, which Schema returns, and is then
            ' registered with the provider under the table name.
            BaseSchema = schema
            ' Register this table's schema with the provider
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_PenaDisciplinar", schema)
        End If
    End Sub

    ''' <summary>
    ''' Builds a SubSonic Query over D_PenaDisciplinar. Going through Schema ensures the table is
    ''' initialized and registered first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"
    ''' <summary>
    ''' Each property reads and writes its column through the name in Columns. The XmlAttribute
    ''' serializes it as an attribute with the same name.
    ''' </summary>
    <XmlAttribute("Pk_PenaDisciplinar")> _
    Public Property Pk_PenaDisciplinar() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_PenaDisciplinar)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_PenaDisciplinar, value)
        End Set
    End Property

    <XmlAttribute("Codigo")> _
    Public Property Codigo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Codigo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Codigo, value)
        End Set
    End Property

    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A NULL FK_Escola reads as 0, so this getter cannot tell NULL from a stored 0.
            ' Fk_EscolaHasValue makes that distinction.
            Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If varFk_Escola Is Nothing Then
                Return 0
            Else
                Return varFk_Escola.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter always stores a non-null value. To write NULL, set Fk_EscolaHasValue to
            ' False.
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialized output; it only reflects and changes whether
    ''' FK_Escola is NULL.
    ''' </summary>
    <XmlIgnore()> _
Public Property Fk_EscolaHasValue() As Boolean
        Get
            Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If varFk_Escola Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            ' False writes NULL. True writes 0 only when the column is currently NULL and
            ' otherwise leaves the value alone: a stored 7 stays 7, while a NULL becomes 0.
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not varFk_Escola.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' A NULL CreatedOn reads as 1 January 1900, so callers need CreatedOnHasValue to tell
            ' it from a real date.
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If varCreatedOn Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varCreatedOn.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
Public Property CreatedOnHasValue() As Boolean
        Get
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If varCreatedOn Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                ' False writes NULL. True on a NULL column stores 1 January 1900, the same date
                ' the getter reports for NULL. An existing date is kept unchanged.
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not varCreatedOn.HasValue Then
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

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If varModifiedOn Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varModifiedOn.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
Public Property ModifiedOnHasValue() As Boolean
        Get
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If varModifiedOn Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                ' The flag works as it does for CreatedOn: False sets NULL, and True only fills a
                ' NULL with 1 January 1900.
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not varModifiedOn.HasValue Then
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
            ' A NULL DeletedOn also reads as 1 January 1900. DeletedOnHasValue is the only way to
            ' tell that it is unset.
            Dim varDeletedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
            If varDeletedOn Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return varDeletedOn.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DeletedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
Public Property DeletedOnHasValue() As Boolean
        Get
            Dim varDeletedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
            If varDeletedOn Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim varDeletedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
            If Not value Then
                ' False clears DeletedOn to NULL. True fills only a NULL value, with 1 January
                ' 1900.
                SetColumnValue(Columns.DeletedOn, Nothing)
            ElseIf value And Not varDeletedOn.HasValue Then
                SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("DeletedBy")> _
    Public Property DeletedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.DeletedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DeletedBy, value)
        End Set
    End Property


#End Region

#Region "ObjectDataSource support"

    ''' <summary>
    ''' Creates and saves a new row from the arguments, for ObjectDataSource binding. Because the
    ''' Integer and DateTime parameters are assigned through the non-nullable setters, FK_Escola and
    ''' the three date columns are written as values, never NULL. The primary key is left for the
    ''' database to generate.
    ''' </summary>
    Public Shared Sub Insert(ByVal varCodigo As String, ByVal varDescricao As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim item As PenaDisciplinar = New PenaDisciplinar()
        item.Codigo = varCodigo
        item.Descricao = varDescricao
        item.Fk_Escola = varFk_Escola
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' Inside a web request the save is attributed to the request user's name. Outside one,
        ' such as in a service or test, the current thread principal's name is used.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row identified by varPk_PenaDisciplinar with the arguments.
    ''' It does not load the row first, so any column value the caller does not pass is replaced.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_PenaDisciplinar As Integer, ByVal varCodigo As String, ByVal varDescricao As String, ByVal varFk_Escola As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
        Dim item As PenaDisciplinar = New PenaDisciplinar()
        item.Pk_PenaDisciplinar = varPk_PenaDisciplinar
        item.Codigo = varCodigo
        item.Descricao = varDescricao
        item.Fk_Escola = varFk_Escola
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        item.DeletedOn = varDeletedOn
        item.DeletedBy = varDeletedBy
        ' The parameterless constructor marked the record new. Clearing IsNew makes Save issue an
        ' update keyed on the primary key instead of inserting a duplicate row.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Typed Columns"

    ''' <summary>
    ''' These properties return columns by position in Schema.Columns, relying on the Add order in
    ''' GetTableSchema rather than looking columns up by name.
    ''' </summary>
    Public Shared ReadOnly Property Pk_PenaDisciplinarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names that the property accessors pass to GetColumnValue and
    ''' SetColumnValue. The property Fk_Escola maps to the column spelled "FK_Escola".
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' Visual Basic requires a Structure to declare at least one non-shared member, which this
        ''' field provides.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_PenaDisciplinar As String = "PK_PenaDisciplinar"
        Public Shared Codigo As String = "Codigo"
        Public Shared Descricao As String = "Descricao"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
    End Structure
#End Region

End Class

End Namespace
