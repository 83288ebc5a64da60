' Maps one row of the D_EquivEscalaoSIGE3Escaloes table (dbo schema, provider
' SubSonicProviderIdentificacao) to an ActiveRecord object, and pairs it with a list type that can
' prune its loaded items in memory. Every constructor first calls SetSQLProps, which builds the
' table schema once and registers it with the provider, so column reads and writes find their
' definitions. Typed properties read and write column values by the names held in Columns.
' Nullable integer and date columns read null as 0 or 1 January 1900, and each has a separate
' HasValue flag. Shared Insert and Update build a fresh record and save it under the current web
' or thread user's name.
Imports Microsoft.VisualBasic
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Web
Imports System.Xml.Serialization


Namespace DALIDENT
'''<summary>
''' Strongly-typed collection for the EquivEscalaoSIGE3Escalo class.
'''</summary>
<Serializable()> _
Public Class EquivEscalaoSIGE3EscaloCollection
    Inherits ActiveList(Of EquivEscalaoSIGE3Escalo, EquivEscalaoSIGE3EscaloCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes, in place, every loaded item that fails any Equals clause in wheres, then returns
    ''' this same list rather than a copy; no database query is run.
    ''' </summary>
    Public Function Filter() As EquivEscalaoSIGE3EscaloCollection
        ' Walking from the last index down means removing item i never shifts the indexes still to
        ' be visited; a forward loop would skip the item after each removal.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquivEscalaoSIGE3Escalo = Me(i)
            For Each whereItem As Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' The clause's ColumnName is looked up as a property name, ignoring case. A
                ' clause that names no readable property is skipped and
                ' never removes the item.
                Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If prop IsNot Nothing AndAlso prop.CanRead Then
                    ' The value comes through the typed property getter, so a null
                    ' FK_EquivEscalaoSIGE3 column compares as 0 and an Equals clause on 0 keeps
                    ' that item.
                    Dim propValue As Object = prop.GetValue(item, Nothing)
                    ' Only Comparison.Equals is handled; a clause with any other comparison leaves
                    ' shouldRemove False and so never filters anything out.
                    Select Case whereItem.Comparison
                        Case Comparison.Equals
                            ' Object.Equals on boxed values also compares types: a property value
                            ' of 5 (Integer) against a ParameterValue of 5L (Long) counts as
                            ' unequal and removes the item.
                            If Not Object.Equals(propValue, whereItem.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(item)
                    ' Once the item is removed, its remaining clauses are not checked, so a single
                    ' failing clause is enough to drop it.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

'''<summary>
''' This is an ActiveRecord class which wraps the D_EquivEscalaoSIGE3Escaloes table.
'''</summary>
<Serializable()> _
Public Class EquivEscalaoSIGE3Escalo
    Inherits ActiveRecord(Of EquivEscalaoSIGE3Escalo)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a new unsaved record with the defaults from SetDefaults applied; MarkNew makes a
    ''' later Save insert rather than update.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' With useDatabaseDefaults False no defaults are applied at all, not even SetDefaults; with
    ''' True, ForceDefaults supplies them. Either way the record is marked new.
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
    ''' Loads the row whose primary key equals keyID; SetDefaults runs before the load, and unlike
    ''' the first two constructors this one does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any column named as in Columns, e.g. New
    ''' EquivEscalaoSIGE3Escalo(Columns.IDEscalaoSIGE3, 7) for the row whose IDEscalaoSIGE3 is 7.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called at the top of each constructor and lazily from Schema, so the schema exists before
    ''' any column value is read or written.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first use while BaseSchema is still unset, so shared callers such as
    ''' CreateQuery and the column accessors work before any instance exists.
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
    ''' The body runs only while IsSchemaInitialized is False, so repeated constructor calls do not
    ''' rebuild it. Columns are added in a fixed order that the Column accessors rely on by index:
    ''' the key is 0 and ModifiedBy is 8, so inserting a column mid-list shifts every later index.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As New TableSchema.Table("D_EquivEscalaoSIGE3Escaloes", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPk_EquivEscalaoSIGE3Escaloes As New TableSchema.TableColumn(schemaTable)
            colvarPk_EquivEscalaoSIGE3Escaloes.ColumnName = "PK_EquivEscalaoSIGE3Escaloes"
            colvarPk_EquivEscalaoSIGE3Escaloes.DataType = DbType.Int32
            colvarPk_EquivEscalaoSIGE3Escaloes.MaxLength = 0
            ' Marked auto-increment, so the database generates the key for new rows.
            colvarPk_EquivEscalaoSIGE3Escaloes.AutoIncrement = True
            colvarPk_EquivEscalaoSIGE3Escaloes.IsNullable = False
            colvarPk_EquivEscalaoSIGE3Escaloes.IsPrimaryKey = True
            colvarPk_EquivEscalaoSIGE3Escaloes.IsForeignKey = False
            colvarPk_EquivEscalaoSIGE3Escaloes.IsReadOnly = False
            schemaTable.Columns.Add(colvarPk_EquivEscalaoSIGE3Escaloes)

            Dim colvarFk_EquivEscalaoSIGE3 As New TableSchema.TableColumn(schemaTable)
            colvarFk_EquivEscalaoSIGE3.ColumnName = "FK_EquivEscalaoSIGE3"
            colvarFk_EquivEscalaoSIGE3.DataType = DbType.Int32
            colvarFk_EquivEscalaoSIGE3.MaxLength = 0
            colvarFk_EquivEscalaoSIGE3.AutoIncrement = False
            ' Nullable in the database, which is why its property is paired with
            ' Fk_EquivEscalaoSIGE3HasValue.
            colvarFk_EquivEscalaoSIGE3.IsNullable = True
            colvarFk_EquivEscalaoSIGE3.IsPrimaryKey = False
            colvarFk_EquivEscalaoSIGE3.IsForeignKey = False
            colvarFk_EquivEscalaoSIGE3.IsReadOnly = False
            schemaTable.Columns.Add(colvarFk_EquivEscalaoSIGE3)

            Dim colvarEscalaoInovar As New TableSchema.TableColumn(schemaTable)
            colvarEscalaoInovar.ColumnName = "EscalaoInovar"
            colvarEscalaoInovar.DataType = DbType.AnsiString
            colvarEscalaoInovar.MaxLength = 50
            colvarEscalaoInovar.AutoIncrement = False
            colvarEscalaoInovar.IsNullable = True
            colvarEscalaoInovar.IsPrimaryKey = False
            colvarEscalaoInovar.IsForeignKey = False
            colvarEscalaoInovar.IsReadOnly = False
            schemaTable.Columns.Add(colvarEscalaoInovar)

            Dim colvarIDEscalaoSIGE3 As New TableSchema.TableColumn(schemaTable)
            colvarIDEscalaoSIGE3.ColumnName = "IDEscalaoSIGE3"
            colvarIDEscalaoSIGE3.DataType = DbType.Int32
            colvarIDEscalaoSIGE3.MaxLength = 0
            colvarIDEscalaoSIGE3.AutoIncrement = False
            colvarIDEscalaoSIGE3.IsNullable = True
            colvarIDEscalaoSIGE3.IsPrimaryKey = False
            colvarIDEscalaoSIGE3.IsForeignKey = False
            colvarIDEscalaoSIGE3.IsReadOnly = False
            schemaTable.Columns.Add(colvarIDEscalaoSIGE3)

            Dim colvarEscalaoSIGE3 As New TableSchema.TableColumn(schemaTable)
            colvarEscalaoSIGE3.ColumnName = "EscalaoSIGE3"
            colvarEscalaoSIGE3.DataType = DbType.AnsiString
            colvarEscalaoSIGE3.MaxLength = 50
            colvarEscalaoSIGE3.AutoIncrement = False
            colvarEscalaoSIGE3.IsNullable = True
            colvarEscalaoSIGE3.IsPrimaryKey = False
            colvarEscalaoSIGE3.IsForeignKey = False
            colvarEscalaoSIGE3.IsReadOnly = False
            schemaTable.Columns.Add(colvarEscalaoSIGE3)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            ' Assigned before registration so Schema returns it; the provider entry lets later
            ' queries resolve the table by its name.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_EquivEscalaoSIGE3Escaloes", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query bound to this table; going through Schema forces the schema build if no
    ''' instance was created yet.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_EquivEscalaoSIGE3Escaloes")> _
    Public Property Pk_EquivEscalaoSIGE3Escaloes() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EquivEscalaoSIGE3Escaloes)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquivEscalaoSIGE3Escaloes, value)
        End Set
    End Property

    <XmlAttribute("Fk_EquivEscalaoSIGE3")> _
    Public Property Fk_EquivEscalaoSIGE3() As Integer
        Get
            ' A null column reads as 0, so callers cannot tell null from a stored 0 without
            ' Fk_EquivEscalaoSIGE3HasValue.
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquivEscalaoSIGE3)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                Return valueInDb.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Always stores an Integer, so this setter can never write null; setting
            ' Fk_EquivEscalaoSIGE3HasValue to False does that.
            SetColumnValue(Columns.Fk_EquivEscalaoSIGE3, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EquivEscalaoSIGE3HasValue() As Boolean
        Get
            ' Tests the raw nullable value rather than the Fk_EquivEscalaoSIGE3 getter, which
            ' would hide null as 0.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquivEscalaoSIGE3) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null. True writes 0 only when the column is currently
            ' null, so an existing value such as 12 is kept.
            If value = False Then
                SetColumnValue(Columns.Fk_EquivEscalaoSIGE3, Nothing)
            Else
                If value And GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EquivEscalaoSIGE3) Is Nothing Then
                    SetColumnValue(Columns.Fk_EquivEscalaoSIGE3, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("EscalaoInovar")> _
    Public Property EscalaoInovar() As String
        Get
            Return GetColumnValue(Of String)(Columns.EscalaoInovar)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EscalaoInovar, value)
        End Set
    End Property

    <XmlAttribute("IDEscalaoSIGE3")> _
    Public Property IDEscalaoSIGE3() As Integer
        Get
            ' Same null-to-0 mapping as Fk_EquivEscalaoSIGE3; IDEscalaoSIGE3HasValue tells the two
            ' cases apart.
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoSIGE3)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                Return valueInDb.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDEscalaoSIGE3, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDEscalaoSIGE3HasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoSIGE3) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same rules as Fk_EquivEscalaoSIGE3HasValue: False writes null, and True writes 0
            ' only over a null.
            If value = False Then
                SetColumnValue(Columns.IDEscalaoSIGE3, Nothing)
            Else
                If value And GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoSIGE3) Is Nothing Then
                    SetColumnValue(Columns.IDEscalaoSIGE3, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("EscalaoSIGE3")> _
    Public Property EscalaoSIGE3() As String
        Get
            Return GetColumnValue(Of String)(Columns.EscalaoSIGE3)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EscalaoSIGE3, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As DateTime
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            ' A null CreatedOn reads as 1 January 1900, which cannot be told apart from a stored
            ' date of that day except through CreatedOnHasValue.
            If Not valueInDb.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = valueInDb.Value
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
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If value And GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
                    ' Setting True over a null stores the same 1900-01-01 placeholder the getter
                    ' already returns for null, so the read value does not change but the column
                    ' stops being null.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
            Dim result As DateTime
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            ' Same 1 January 1900 placeholder for null as CreatedOn; ModifiedOnHasValue
            ' distinguishes it from a real date.
            If Not valueInDb.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = valueInDb.Value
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
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Mirrors CreatedOnHasValue for ModifiedOn: False writes null, and True writes the
            ' 1900-01-01 placeholder only over a null.
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If value And GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

#Region "Many To Many Helpers"

#End Region

#Region "ObjectDataSource support"


    'No Load/Fetch ONE/ALL methods in this class

    '/// <summary>
    '/// Inserts a record, can be used with the Object Data Source
    '/// </summary>
    Public Shared Sub Insert(ByVal varFk_EquivEscalaoSIGE3 As Integer, ByVal varEscalaoInovar As String, ByVal varIDEscalaoSIGE3 As Integer, ByVal varEscalaoSIGE3 As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' The parameterless constructor marks the item new, so Save inserts. The integer and date
        ' parameters are not nullable, so FK_EquivEscalaoSIGE3, IDEscalaoSIGE3, CreatedOn and
        ' ModifiedOn always get a value and cannot be saved as null through this method.
        Dim item As New EquivEscalaoSIGE3Escalo()

        item.Fk_EquivEscalaoSIGE3 = varFk_EquivEscalaoSIGE3
        item.EscalaoInovar = varEscalaoInovar
        item.IDEscalaoSIGE3 = varIDEscalaoSIGE3
        item.EscalaoSIGE3 = varEscalaoSIGE3
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy

        ' The user name passed to Save comes from the web request when one exists, otherwise from
        ' the thread's principal, so the method also runs outside ASP.NET.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    '/// <summary>
    '/// Updates a record, can be used with the Object Data Source
    '/// </summary>
    Public Shared Sub Update(ByVal varPk_EquivEscalaoSIGE3Escaloes As Integer, ByVal varFk_EquivEscalaoSIGE3 As Integer, ByVal varEscalaoInovar As String, ByVal varIDEscalaoSIGE3 As Integer, ByVal varEscalaoSIGE3 As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        ' Builds a record without loading the existing row, so every column, including CreatedOn
        ' and CreatedBy, is overwritten with the values passed in.
        Dim item As New EquivEscalaoSIGE3Escalo()

        item.Pk_EquivEscalaoSIGE3Escaloes = varPk_EquivEscalaoSIGE3Escaloes
        item.Fk_EquivEscalaoSIGE3 = varFk_EquivEscalaoSIGE3
        item.EscalaoInovar = varEscalaoInovar
        item.IDEscalaoSIGE3 = varIDEscalaoSIGE3
        item.EscalaoSIGE3 = varEscalaoSIGE3
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Overrides the MarkNew done by the constructor, so Save updates the row identified by
        ' varPk_EquivEscalaoSIGE3Escaloes instead of inserting a new one.
        item.IsNew = False

        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Index 0 is the key only because that column is added first in GetTableSchema; each accessor
    ''' below depends on the same order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EquivEscalaoSIGE3EscaloesColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EquivEscalaoSIGE3Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property EscalaoInovarColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property IDEscalaoSIGE3Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property EscalaoSIGE3Column() As TableSchema.TableColumn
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
            Return Schema.Columns(8)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Column names as stored in the schema, used as keys by GetColumnValue and SetColumnValue;
    ''' each must match a ColumnName set in GetTableSchema. Some differ in case from their property,
    ''' e.g. PK_EquivEscalaoSIGE3Escaloes versus Pk_EquivEscalaoSIGE3Escaloes, which the
    ''' case-insensitive lookup in Filter tolerates.
    ''' </summary>
    Public Structure Columns
        Public x As Integer
        Public Shared Pk_EquivEscalaoSIGE3Escaloes As String = "PK_EquivEscalaoSIGE3Escaloes"
        Public Shared Fk_EquivEscalaoSIGE3 As String = "FK_EquivEscalaoSIGE3"
        Public Shared EscalaoInovar As String = "EscalaoInovar"
        Public Shared IDEscalaoSIGE3 As String = "IDEscalaoSIGE3"
        Public Shared EscalaoSIGE3 As String = "EscalaoSIGE3"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region

End Class

End Namespace
