' Maps the dbo table D_EscolaAutonomiaMISI to a SubSonic ActiveRecord class, and adds a list type
' that can trim its loaded rows in memory. Every record constructor first makes sure the
' nine-column table schema has been built once and registered with the SubSonicProvider.
' Properties then read and write row values through GetColumnValue and SetColumnValue, keyed by
' the column-name strings in the Columns structure. Nullable database columns appear as
' non-nullable properties with fallback values, and each has a paired HasValue property that reads
' or sets the null state. The shared Insert and Update methods build a fresh record from their
' arguments and save it under the current web or thread user name.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Xml
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Reflection

Namespace DAL

''' <summary>
''' Strongly-typed collection for the EscolaAutonomiaMISI class.
''' </summary>
<Serializable()> _
Public Class EscolaAutonomiaMISICollection
    Inherits ActiveList(Of EscolaAutonomiaMISI, EscolaAutonomiaMISICollection)

    ''' <summary>
    ''' Removes from this list, in place, every loaded item that fails any Equals condition held in
    ''' the inherited wheres collection; conditions using any other comparison never remove
    ''' anything.
    ''' </summary>
    Public Function Filter() As EscolaAutonomiaMISICollection

        ' Walks from the last index down to 0, so removing the current item shifts only positions
        ' that have already been visited.
        For index As Integer = Me.Count - 1 To 0 Step -1

            Dim item As EscolaAutonomiaMISI = Me(index)
            For Each col As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                ' The property is found by the condition's column name with IgnoreCase, so a
                ' database name such as "PK_EscolaAutonomiaMISI" still matches the property
                ' Pk_EscolaAutonomiaMISI.
                Dim pi As System.Reflection.PropertyInfo = item.GetType.GetProperty(col.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If (pi.CanRead) Then
                    ' The value comes through the property getter, so a null Fk_Escola compares as
                    ' 0 and a null DataAutonomia compares as 1900-01-01.
                    Dim colvalue As Object = pi.GetValue(item, Nothing)
                    Select Case col.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Shared Object.Equals treats two Nothing values as equal and needs
                            ' matching boxed types: an item with Fk_Escola 7 is removed under a
                            ' condition Fk_Escola = 5, and a Long 7 parameter would not match an
                            ' Integer 7.
                            If (Not Object.Equals(colvalue, col.ParameterValue)) Then remove = True
                    End Select
                End If
                If (remove) Then
                    Me.Remove(item)
                    ' Once an item is removed, its remaining conditions are skipped, so it cannot
                    ' be removed a second time.
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance it changed, not a copy, so calls can be chained.
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_EscolaAutonomiaMISI table.
''' </summary>
<Serializable()> _
Public Class EscolaAutonomiaMISI
    Inherits ActiveRecord(Of EscolaAutonomiaMISI)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds an unsaved record that holds the in-code defaults from SetDefaults, marked new so
    ''' that Save inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Skips SetDefaults entirely; when the flag is True, ForceDefaults is applied instead, and the
    ''' record is still marked new.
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
    ''' Loads the row whose primary key matches keyID, and does not call MarkNew, because the record
    ''' comes from the database.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads through the first row whose column matches the value; columnName must be a database
    ''' column name such as a Columns field.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Each constructor calls this before touching column values, because GetColumnValue and
    ''' SetColumnValue depend on the schema being present.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema lazily, so shared code such as CreateQuery or the *Column accessors works
    ''' before any record has been constructed.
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

        ' Building and registering happen only on the first call; later calls reuse the schema
        ' already set in BaseSchema.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_EscolaAutonomiaMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            ' Columns are added in the order below, and the shared *Column accessors read them
            ' back by that position, 0 through 8, so inserting or reordering a column shifts every
            ' later accessor.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EscolaAutonomiaMISI As New TableSchema.TableColumn(schema)
            ' Identity key (auto-increment, not nullable): on insert the database supplies the
            ' value.
            colvarPk_EscolaAutonomiaMISI.ColumnName = "PK_EscolaAutonomiaMISI"
            colvarPk_EscolaAutonomiaMISI.DataType = DbType.Int32
            colvarPk_EscolaAutonomiaMISI.MaxLength = 0
            colvarPk_EscolaAutonomiaMISI.AutoIncrement = True
            colvarPk_EscolaAutonomiaMISI.IsNullable = False
            colvarPk_EscolaAutonomiaMISI.IsPrimaryKey = True
            colvarPk_EscolaAutonomiaMISI.IsForeignKey = False
            colvarPk_EscolaAutonomiaMISI.IsReadOnly = False
            schema.Columns.Add(colvarPk_EscolaAutonomiaMISI)

            ' Although named like a key, this column is declared with IsForeignKey False and may
            ' be null.
            Dim colvarFk_Escola As New TableSchema.TableColumn(schema)
            colvarFk_Escola.ColumnName = "FK_Escola"
            colvarFk_Escola.DataType = DbType.Int32
            colvarFk_Escola.MaxLength = 0
            colvarFk_Escola.AutoIncrement = False
            colvarFk_Escola.IsNullable = True
            colvarFk_Escola.IsPrimaryKey = False
            colvarFk_Escola.IsForeignKey = False
            colvarFk_Escola.IsReadOnly = False
            schema.Columns.Add(colvarFk_Escola)

            ' AnsiString with MaxLength 50 means a non-Unicode column of up to 50 characters; the
            ' properties themselves do not trim or check length.
            Dim colvarAutonomia As New TableSchema.TableColumn(schema)
            colvarAutonomia.ColumnName = "Autonomia"
            colvarAutonomia.DataType = DbType.AnsiString
            colvarAutonomia.MaxLength = 50
            colvarAutonomia.AutoIncrement = False
            colvarAutonomia.IsNullable = True
            colvarAutonomia.IsPrimaryKey = False
            colvarAutonomia.IsForeignKey = False
            colvarAutonomia.IsReadOnly = False
            schema.Columns.Add(colvarAutonomia)

            Dim colvarNivelEnsino As New TableSchema.TableColumn(schema)
            colvarNivelEnsino.ColumnName = "NivelEnsino"
            colvarNivelEnsino.DataType = DbType.Int32
            colvarNivelEnsino.MaxLength = 0
            colvarNivelEnsino.AutoIncrement = False
            colvarNivelEnsino.IsNullable = True
            colvarNivelEnsino.IsPrimaryKey = False
            colvarNivelEnsino.IsForeignKey = False
            colvarNivelEnsino.IsReadOnly = False
            schema.Columns.Add(colvarNivelEnsino)

            Dim colvarDataAutonomia As New TableSchema.TableColumn(schema)
            colvarDataAutonomia.ColumnName = "DataAutonomia"
            colvarDataAutonomia.DataType = DbType.DateTime
            colvarDataAutonomia.MaxLength = 0
            colvarDataAutonomia.AutoIncrement = False
            colvarDataAutonomia.IsNullable = True
            colvarDataAutonomia.IsPrimaryKey = False
            colvarDataAutonomia.IsForeignKey = False
            colvarDataAutonomia.IsReadOnly = False
            schema.Columns.Add(colvarDataAutonomia)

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

            ' BaseSchema is assigned before the provider registration, which lets the Schema
            ' property return it from now on.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_EscolaAutonomiaMISI", schema)
        End If

    End Sub

    ''' <summary>
    ''' The query is bound to this table's schema, and Schema builds it first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key is a plain Integer because the column is never null; a record that has not been
    ''' saved reads as 0 here only if nothing was stored.
    ''' </summary>
    <XmlAttribute("Pk_EscolaAutonomiaMISI")> _
    Public Property Pk_EscolaAutonomiaMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EscolaAutonomiaMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EscolaAutonomiaMISI, value)
        End Set
    End Property

    ''' <summary>
    ''' A database null reads as 0, so callers cannot tell null from a stored 0 without
    ''' Fk_EscolaHasValue.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim ret = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If ret Is Nothing Then
                Return 0
            Else
                Return ret.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property


    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML output; only Fk_Escola itself is serialized, as 0
    ''' when the column is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If (value Is Nothing) Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null; True stores 0 only when the column is currently
            ' null and leaves an existing value alone, for example 12 stays 12.
            Dim oldvalue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And oldvalue Is Nothing Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' String columns need no HasValue partner, because a null column simply returns Nothing.
    ''' </summary>
    <XmlAttribute("Autonomia")> _
    Public Property Autonomia() As String
        Get
            Return GetColumnValue(Of String)(Columns.Autonomia)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Autonomia, value)
        End Set
    End Property

    <XmlAttribute("NivelEnsino")> _
    Public Property NivelEnsino() As Integer
        Get
            ' Same null-to-0 rule as Fk_Escola: a null NivelEnsino and a stored 0 both read as 0.
            Dim ret = GetColumnValue(Of Integer?)(Columns.NivelEnsino)
            If ret Is Nothing Then
                Return 0
            Else
                Return ret.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NivelEnsino, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property NivelEnsinoHasValue() As Boolean
        Get
            Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.NivelEnsino)
            If (value Is Nothing) Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null NivelEnsino stores 0; setting False always writes null,
            ' whatever the old value.
            Dim oldvalue As Integer? = GetColumnValue(Of Integer?)(Columns.NivelEnsino)
            If Not value Then
                SetColumnValue(Columns.NivelEnsino, Nothing)
            ElseIf value And oldvalue Is Nothing Then
                SetColumnValue(Columns.NivelEnsino, 0)
            End If
        End Set
    End Property


    <XmlAttribute("DataAutonomia")> _
    Public Property DataAutonomia() As DateTime
        Get
            ' A null date reads as 1 January 1900 rather than DateTime.MinValue, and that date is
            ' also what the HasValue setter writes.
            Dim ret = GetColumnValue(Of DateTime?)(Columns.DataAutonomia)
            If ret Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return ret.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.DataAutonomia, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property DataAutonomiaHasValue() As Boolean
        Get
            Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataAutonomia)
            If (value Is Nothing) Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null date stores 1900-01-01, which the getter then returns
            ' unchanged while DataAutonomiaHasValue reports True.
            Dim oldvalue As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataAutonomia)
            If Not value Then
                SetColumnValue(Columns.DataAutonomia, Nothing)
            ElseIf value And oldvalue Is Nothing Then
                SetColumnValue(Columns.DataAutonomia, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' The audit date columns CreatedOn and ModifiedOn follow the same 1900-01-01 fallback
            ' and HasValue pair as DataAutonomia.
            Dim ret = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If ret Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return ret.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If (value Is Nothing) Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oldvalue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And oldvalue Is Nothing Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property


    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' The audit string columns are read and written only as this class sets them.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim ret = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If ret Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return ret.Value
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If (value Is Nothing) Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            Dim oldvalue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And oldvalue Is Nothing Then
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

#Region "Shared Finders"

#End Region

#Region "Shared DML"

    '''<summary>
    '''Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAutonomia As String, ByVal varNivelEnsino As Integer, ByVal varDataAutonomia As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' Every argument goes through a non-nullable setter, so a row inserted this way always has
        ' values in FK_Escola, NivelEnsino and the three date columns; only the string columns can
        ' be null.
        Dim item As New EscolaAutonomiaMISI()

        item.Fk_Escola = varFk_Escola

        item.Autonomia = varAutonomia

        item.NivelEnsino = varNivelEnsino

        item.DataAutonomia = varDataAutonomia

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' The name passed to Save is the web request's user when a request is in progress,
        ' otherwise the current thread principal's name.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    '''<summary>
    '''Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_EscolaAutonomiaMISI As Integer, ByVal varFk_Escola As Integer, ByVal varAutonomia As String, ByVal varNivelEnsino As Integer, ByVal varDataAutonomia As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' A fresh object is filled instead of loading the row first, so every column is
        ' overwritten with the arguments, including CreatedOn and CreatedBy.
        Dim item As New EscolaAutonomiaMISI()

        ' The primary key picks which row the save targets.
        item.Pk_EscolaAutonomiaMISI = varPk_EscolaAutonomiaMISI

        item.Fk_Escola = varFk_Escola

        item.Autonomia = varAutonomia

        item.NivelEnsino = varNivelEnsino

        item.DataAutonomia = varDataAutonomia

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Clearing IsNew makes Save update the existing row instead of inserting a new one.
        item.IsNew = False

        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Index 0 is the first column added in GetTableSchema; each accessor below relies on that add
    ''' order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaAutonomiaMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AutonomiaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property NivelEnsinoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4 is DataAutonomia, the fifth column added.
    ''' </summary>
    Public Shared ReadOnly Property DataAutonomiaColumn() As TableSchema.TableColumn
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

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            ' Index 8 is the last of the nine columns added.
            Return Schema.Columns(8)
        End Get
    End Property

    ''' <summary>
    ''' Holds the exact database column names that serve as keys for GetColumnValue, SetColumnValue
    ''' and Where conditions.
    ''' </summary>
    Public Structure Columns

        Dim x As Integer

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared Pk_EscolaAutonomiaMISI As String = "PK_EscolaAutonomiaMISI"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared Fk_Escola As String = "FK_Escola"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared Autonomia As String = "Autonomia"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared NivelEnsino As String = "NivelEnsino"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared DataAutonomia As String = "DataAutonomia"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared CreatedOn As String = "CreatedOn"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared CreatedBy As String = "CreatedBy"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared ModifiedOn As String = "ModifiedOn"
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region

End Class

End Namespace
