' Maps rows of the dbo.D_EscolaParalelismoMISI table to objects through SubSonic's ActiveRecord,
' and keeps a typed list of those objects that can be narrowed in memory. Every record constructor
' first runs SetSQLProps, which builds the nine-column table schema once, stores it in BaseSchema
' and registers it with the "SubSonicProvider" provider; the Schema property, the typed column
' accessors and CreateQuery all read that shared schema. Property getters and setters move values
' through GetColumnValue and SetColumnValue, keyed by the names in the Columns structure, and turn
' database nulls into 0 or 1 January 1900, with paired HasValue properties to read or write the
' null state. The shared Insert and Update methods fill a fresh record from their arguments and
' save it under the current web or thread user's name.
Option Explicit On
Option Infer Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Reflection
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EscolaParalelismoMISI class.
''' </summary>
<Serializable()> _
Public Class EscolaParalelismoMISICollection
    Inherits ActiveList(Of EscolaParalelismoMISI, EscolaParalelismoMISICollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EscolaParalelismoMISICollection</returns>
    Public Function Filter() As EscolaParalelismoMISICollection
        ' Walks from the last index down to 0 so that removing an item never shifts the positions
        ' still to be visited; with 3 items, removing the one at index 2 leaves indexes 1 and 0
        ' where they were.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EscolaParalelismoMISI = Me(i)
            ' Each criterion in wheres is tested in turn against the item; an item stays only if
            ' no criterion marks it for removal.
            For Each test As SubSonic.Where In wheres
                Dim toRemove As Boolean = False
                ' Finds the property whose name matches the criterion's column name ignoring case,
                ' so a criterion on column "PK_EscolaParalelismoMISI" reaches the
                ' Pk_EscolaParalelismoMISI property.
                Dim pi As PropertyInfo = item.GetType().GetProperty(test.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only equality criteria are evaluated; a criterion with any other comparison
                    ' never removes an item.
                    Select Case test.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals compares the boxed values by type and value, so a Long
                            ' 5 does not equal an Integer property holding 5; and because the
                            ' nullable-backed getters report null as 0 or 1 January 1900, a
                            ' criterion of 0 on Fk_Escola keeps rows whose column is null.
                            If Not Object.Equals(val, test.ParameterValue) Then
                                toRemove = True
                            End If
                    End Select
                End If
                ' Once an item fails one criterion it is removed and the remaining criteria are
                ' skipped, as testing them against a removed item would change nothing.
                If toRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next

        ' Returns the same instance, changed in place, so any other holder of this collection sees
        ' the filtered contents too.
        Return Me
    End Function


End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_EscolaParalelismoMISI table.
''' </summary>
<Serializable()> _
Public Class EscolaParalelismoMISI
    Inherits ActiveRecord(Of EscolaParalelismoMISI)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds a blank record for inserting: schema ready, SetDefaults applied, then marked new so a
    ''' later Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one skips SetDefaults; database defaults are
    ''' applied through ForceDefaults only when useDatabaseDefaults is True, and the record is
    ''' marked new either way.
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
    ''' Loads an existing row by primary key value through LoadByKey after the schema and defaults
    ''' are in place; unlike the first two constructors, it does not mark the record new.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row whose named column equals the given value, following the same
    ''' schema-then-defaults order as the key constructor.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared so the constructors and the Schema property share one path to schema set-up;
    ''' GetTableSchema does the work only while IsSchemaInitialized is False.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema lazily when BaseSchema is still Nothing, so shared members such as
    ''' CreateQuery and the typed column accessors work before any record has been constructed.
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
    ''' Builds the table description once, guarded by IsSchemaInitialized. The order of the
    ''' Columns.Add calls fixes each column's index, and the typed column accessors below read
    ''' columns 0 to 8 by index, so reordering or inserting columns here changes what those
    ''' accessors return.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table
            ' The table is bound to the provider named "SubSonicProvider"; the same name is used
            ' when registering the schema at the end, so the two must stay in step.
            schemaTable = New TableSchema.Table("D_EscolaParalelismoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection
            schemaTable.SchemaName = "dbo"
            'columns

            Dim colvarPkEscolaParalelismoMisi As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarPkEscolaParalelismoMisi.ColumnName = "PK_EscolaParalelismoMISI"
            colvarPkEscolaParalelismoMisi.DataType = DbType.Int32
            colvarPkEscolaParalelismoMisi.MaxLength = 0
            ' The key is auto-incremented and not nullable, so the database supplies it on insert;
            ' Insert never sets it, while Update sets it to pick the row.
            colvarPkEscolaParalelismoMisi.AutoIncrement = True
            colvarPkEscolaParalelismoMisi.IsNullable = False
            colvarPkEscolaParalelismoMisi.IsPrimaryKey = True
            colvarPkEscolaParalelismoMisi.IsForeignKey = False
            colvarPkEscolaParalelismoMisi.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkEscolaParalelismoMisi)

            Dim colvarFKEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFKEscola.ColumnName = "FK_Escola"
            colvarFKEscola.DataType = DbType.Int32
            colvarFKEscola.MaxLength = 0
            colvarFKEscola.AutoIncrement = False
            ' Every column other than the key is nullable, which is why the integer and date
            ' properties below read through Nullable types and offer HasValue companions.
            colvarFKEscola.IsNullable = True
            colvarFKEscola.IsPrimaryKey = False
            colvarFKEscola.IsForeignKey = False
            colvarFKEscola.IsReadOnly = False
            schemaTable.Columns.Add(colvarFKEscola)


            Dim colvarParalelismo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarParalelismo.ColumnName = "Paralelismo"
            colvarParalelismo.DataType = DbType.AnsiString
            colvarParalelismo.MaxLength = 50
            colvarParalelismo.AutoIncrement = False
            colvarParalelismo.IsNullable = True
            colvarParalelismo.IsPrimaryKey = False
            colvarParalelismo.IsForeignKey = False
            colvarParalelismo.IsReadOnly = False
            schemaTable.Columns.Add(colvarParalelismo)

            Dim colvarNivelEnsino As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarNivelEnsino.ColumnName = "NivelEnsino"
            colvarNivelEnsino.DataType = DbType.Int32
            colvarNivelEnsino.MaxLength = 0
            colvarNivelEnsino.AutoIncrement = False
            colvarNivelEnsino.IsNullable = True
            colvarNivelEnsino.IsPrimaryKey = False
            colvarNivelEnsino.IsForeignKey = False
            colvarNivelEnsino.IsReadOnly = False
            schemaTable.Columns.Add(colvarNivelEnsino)

            Dim colvarDataParalelismo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarDataParalelismo.ColumnName = "DataParalelismo"
            colvarDataParalelismo.DataType = DbType.DateTime
            colvarDataParalelismo.MaxLength = 0
            colvarDataParalelismo.AutoIncrement = False
            colvarDataParalelismo.IsNullable = True
            colvarDataParalelismo.IsPrimaryKey = False
            colvarDataParalelismo.IsForeignKey = False
            colvarDataParalelismo.IsReadOnly = False
            schemaTable.Columns.Add(colvarDataParalelismo)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)

            ' BaseSchema is set before registration, so the Schema property returns this table
            ' from here on without rebuilding it.
            BaseSchema = schemaTable
            ' Add this TableSchema to the schemas of this Provider.
            DataService.Providers("SubSonicProvider").AddSchema("D_EscolaParalelismoMISI", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Starts a SubSonic query against this table's schema, building the schema first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' The key reads as a plain Integer with no null handling, since the column is declared not
    ''' nullable.
    ''' </summary>
    <XmlAttribute("Pk_EscolaParalelismoMISI")> _
    Public Property Pk_EscolaParalelismoMISI As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EscolaParalelismoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EscolaParalelismoMISI, value)
        End Set
    End Property


    ''' <summary>
    ''' A null FK_Escola reads as 0, so 0 cannot be told apart from null through this property; the
    ''' setter always stores a number, so clearing the column takes Fk_EscolaHasValue = False.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola As Integer
        Get
            Dim valor As Global.System.Nullable(Of Integer) = GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_Escola)
            If valor Is Nothing Then
                Return 0
            Else
                Return valor.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' Kept out of XML because it only mirrors the null state of FK_Escola, which the Fk_Escola
    ''' attribute already writes as 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue As Boolean
        Get
            If GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting False stores null; setting True fills in 0 only when the column is null and
            ' leaves an existing value alone. Example: with FK_Escola = 7, HasValue = True keeps
            ' 7; with null, it stores 0 and Fk_Escola reads 0.
            Dim valueInDb As Global.System.Nullable(Of Integer) = GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_Escola)
            If value = False Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' String columns need no HasValue companion: a null column comes back as Nothing and Nothing
    ''' can be written back.
    ''' </summary>
    <XmlAttribute("Paralelismo")> _
    Public Property Paralelismo As String
        Get
            Return GetColumnValue(Of String)(Columns.Paralelismo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Paralelismo, value)
        End Set
    End Property


    ''' <summary>
    ''' NivelEnsino follows the same rules as Fk_Escola: null reads as 0 and the setter always
    ''' stores a number.
    ''' </summary>
    <XmlAttribute("NivelEnsino")> _
    Public Property NivelEnsino As Integer
        Get
            Dim valor As Global.System.Nullable(Of Integer) = GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.NivelEnsino)
            If valor Is Nothing Then
                Return 0
            Else
                Return valor.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NivelEnsino, value)
        End Set
    End Property

    ''' <summary>
    ''' Same contract as Fk_EscolaHasValue, applied to NivelEnsino.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NivelEnsinoHasValue As Boolean
        Get
            If GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.NivelEnsino) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Global.System.Nullable(Of Integer) = GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.NivelEnsino)
            If value = False Then
                SetColumnValue(Columns.NivelEnsino, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.NivelEnsino, 0)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' A null DataParalelismo reads as 1 January 1900, so callers compare against that date or
    ''' check DataParalelismoHasValue to detect a missing value.
    ''' </summary>
    <XmlAttribute("DataParalelismo")> _
    Public Property DataParalelismo As Date
        Get
            Dim data As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.DataParalelismo)
            If data Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return data.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.DataParalelismo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataParalelismoHasValue As Boolean
        Get
            If GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.DataParalelismo) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True on a null date stores 1 January 1900, the same value the getter reports
            ' for null, so DataParalelismo reads the same before and after while
            ' DataParalelismoHasValue turns from False to True.
            Dim valueInDb As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.DataParalelismo)
            If value = False Then
                SetColumnValue(Columns.DataParalelismo, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.DataParalelismo, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn, and ModifiedOn below, read null as 1 January 1900 in the same way as
    ''' DataParalelismo.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As Date
        Get
            Dim data As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn)
            If data Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return data.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Same contract as DataParalelismoHasValue, applied to CreatedOn.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue As Boolean
        Get
            If GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn)
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and ModifiedBy pass strings through unchanged, Nothing included.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As Date
        Get
            Dim data As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn)
            If data Is Nothing Then
                Return New DateTime(1900, 1, 1)
            Else
                Return data.Value
            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    ''' <summary>
    ''' Same contract as DataParalelismoHasValue, applied to ModifiedOn.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue As Boolean
        Get
            If GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn)
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property


#End Region


#Region "Typed Columns"

    ''' <summary>
    ''' Returns column 0 of the schema, which is the key only because GetTableSchema adds it first;
    ''' each accessor below relies on that same add order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaParalelismoMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property ParalelismoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property


    Public Shared ReadOnly Property NivelEnsinoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property DataParalelismoColumn() As TableSchema.TableColumn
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
    ''' Index 8 is the last of the nine columns added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property


#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the column names used as keys by GetColumnValue and SetColumnValue; each must be
    ''' spelled as the ColumnName given in GetTableSchema, so the Pk_EscolaParalelismoMISI property
    ''' reads the column "PK_EscolaParalelismoMISI".
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and this field fills
        ''' that role.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_EscolaParalelismoMISI As String = "PK_EscolaParalelismoMISI"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Paralelismo As String = "Paralelismo"
        Public Shared NivelEnsino As String = "NivelEnsino"
        Public Shared DataParalelismo As String = "DataParalelismo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure

#End Region

#Region "Shared Insert Methods"
    ''' <summary>
    ''' Inserts one row from scalar arguments; the key is left out because the database generates
    ''' it. Every nullable integer and date is written as a value, so this method cannot store null:
    ''' 0 is stored as 0 and a date as that date.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, _
                             ByVal varParalelismo As String, _
                             ByVal varNivelEnsino As Integer, _
                             ByVal varDataParalelismo As Date, _
                             ByVal varCreatedOn As Date, _
                             ByVal varCreatedBy As String, _
                             ByVal varModifiedOn As Date, _
                             ByVal varModifiedBy As String)

        ' The parameterless constructor applies defaults and marks the record new, which makes
        ' Save insert rather than update.
        Dim newItem As New EscolaParalelismoMISI()

        newItem.Fk_Escola = varFk_Escola
        newItem.Paralelismo = varParalelismo
        newItem.NivelEnsino = varNivelEnsino
        newItem.DataParalelismo = varDataParalelismo
        newItem.CreatedOn = varCreatedOn
        newItem.CreatedBy = varCreatedBy
        newItem.ModifiedOn = varModifiedOn
        newItem.ModifiedBy = varModifiedBy


        ' The user name passed to Save comes from the web request when one exists, otherwise from
        ' the current thread's principal, so the method works both inside and outside a web
        ' request.
        If System.Web.HttpContext.Current IsNot Nothing Then
            newItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            newItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region

#Region "Shared Update Methods"
    ''' <summary>
    ''' Overwrites every column of the row whose key is varPk_EscolaParalelismoMISI without reading
    ''' it first, so callers must pass the current values of any columns they mean to keep,
    ''' CreatedOn and CreatedBy included.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EscolaParalelismoMISI As Integer, _
                             ByVal varFk_Escola As Integer, _
                             ByVal varParalelismo As String, _
                             ByVal varNivelEnsino As Integer, _
                             ByVal varDataParalelismo As Date, _
                             ByVal varCreatedOn As Date, _
                             ByVal varCreatedBy As String, _
                             ByVal varModifiedOn As Date, _
                             ByVal varModifiedBy As String)

        Dim item As New EscolaParalelismoMISI()

        item.Pk_EscolaParalelismoMISI = varPk_EscolaParalelismoMISI
        item.Fk_Escola = varFk_Escola
        item.Paralelismo = varParalelismo
        item.NivelEnsino = varNivelEnsino
        item.DataParalelismo = varDataParalelismo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy

        ' The default constructor marked the record new; clearing IsNew makes Save update the row
        ' with the given key instead of inserting a new one.
        item.IsNew = False
        ' Same user-name choice as in Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#End Region
End Class
End Namespace
