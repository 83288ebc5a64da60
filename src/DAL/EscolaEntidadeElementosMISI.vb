' Maps rows of the dbo.D_EscolaEntidadeElementosMISI table, a school key, an element designation
' and four audit columns, to SubSonic ActiveRecord objects, and adds a typed list of them that can
' prune itself in memory. The record type builds its column metadata once in GetTableSchema, keeps
' it as the shared BaseSchema and registers it with the SubSonicProvider, and its constructors,
' CreateQuery and column accessors reach it through Schema. Its properties read and write values
' by the database names in Columns. The list's Filter reapplies its stored equality conditions to
' the records it already holds, reading their properties through reflection.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DAL
'''<summary>
''' Strongly-typed collection for the EscolaEntidadeElementosMISI class.
'''</summary>
<Serializable()> _
Public Class EscolaEntidadeElementosMISICollection
    Inherits ActiveList(Of EscolaEntidadeElementosMISI, EscolaEntidadeElementosMISICollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes in place every held record that fails an Equals condition in wheres, then returns
    ''' the same list so calls can be chained; conditions using any other comparison remove nothing,
    ''' and an empty wheres leaves the list as it is. Example: with one condition FK_Escola Equals 3
    ''' and records whose Fk_Escola is 3, 5 and 3, only the middle record goes.
    ''' </summary>
    Public Function Filter() As EscolaEntidadeElementosMISICollection
        ' Walks from the last index down, so removing the record at i does not shift records still
        ' waiting to be checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim o As EscolaEntidadeElementosMISI = Me(i)
            For Each w As SubSonic.Where In Me.wheres
                Dim removeItem As Boolean = False
                ' The property is looked up by the condition's column name, ignoring case. Either
                ' the property name, such as Fk_Escola, or the database column name FK_Escola
                ' therefore matches.
                Dim pi As System.Reflection.PropertyInfo = o.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(o, Nothing)
                    Select Case w.Comparison
                        Case SubSonic.Comparison.Equals
                            ' The value comes from the property getter, so null columns compare as
                            ' their defaults: a condition Fk_Escola Equals 0 keeps records whose
                            ' FK_Escola is NULL. Object.Equals also needs matching types, so a
                            ' ParameterValue of 3 held as a Long or as the string 3 never equals
                            ' an Integer 3, and such a condition removes every record.
                            If Not Object.Equals(val, w.ParameterValue) Then
                                removeItem = True
                            End If
                    End Select
                End If
                If removeItem Then
                    Me.Remove(o)
                    ' Once the record is gone, the remaining conditions are not tested for it.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
'''<summary>
''' This is an ActiveRecord class which wraps the D_EscolaEntidadeElementosMISI table.
'''</summary>
<Serializable()> _
Public Class EscolaEntidadeElementosMISI
    Inherits ActiveRecord(Of EscolaEntidadeElementosMISI)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Blank record for a new row: the schema is ensured first, then class defaults are applied,
    ''' then MarkNew so that Save inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Skips InitSetDefaults: True runs ForceDefaults instead, False applies no defaults here;
    ''' either way the record is marked new.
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
    ''' Loads by primary key after defaults are set, so values read from the row replace them.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row where the database column columnName, such as FK_Escola or DesignacaoElemento,
    ''' equals columnValue.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema on first use, so CreateQuery and the column accessors work before any
    ''' record exists.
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
    ''' The Add order below is the index order used by the Typed Columns properties; changing it
    ''' without changing those indices makes, for example, DesignacaoElementoColumn return another
    ''' column.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_EscolaEntidadeElementosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_EscolaEntidadeElementosMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Identity key: Insert leaves it unset for the database to generate, and Update uses
            ' it to pick the row.
            colvarPk_EscolaEntidadeElementosMISI.ColumnName = "PK_EscolaEntidadeElementosMISI"
            colvarPk_EscolaEntidadeElementosMISI.DataType = DbType.Int32
            colvarPk_EscolaEntidadeElementosMISI.MaxLength = 0
            colvarPk_EscolaEntidadeElementosMISI.AutoIncrement = True
            colvarPk_EscolaEntidadeElementosMISI.IsNullable = False
            colvarPk_EscolaEntidadeElementosMISI.IsPrimaryKey = True
            colvarPk_EscolaEntidadeElementosMISI.IsForeignKey = False
            colvarPk_EscolaEntidadeElementosMISI.IsReadOnly = False
            schema.Columns.Add(colvarPk_EscolaEntidadeElementosMISI)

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

            Dim colvarDesignacaoElemento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            ' Nullable ANSI text up to 255 characters. Unlike the integer and date columns it has
            ' no HasValue companion, and its property passes values through unchanged.
            colvarDesignacaoElemento.ColumnName = "DesignacaoElemento"
            colvarDesignacaoElemento.DataType = DbType.AnsiString
            colvarDesignacaoElemento.MaxLength = 255
            colvarDesignacaoElemento.AutoIncrement = False
            colvarDesignacaoElemento.IsNullable = True
            colvarDesignacaoElemento.IsPrimaryKey = False
            colvarDesignacaoElemento.IsForeignKey = False
            colvarDesignacaoElemento.IsReadOnly = False
            schema.Columns.Add(colvarDesignacaoElemento)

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

            ' Assigned only after all seven columns are in place, so Schema hands out the complete
            ' table.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_EscolaEntidadeElementosMISI", schema)

        End If
    End Sub

    ''' <summary>
    ''' Each call returns a new Query over this table, so conditions do not carry over between
    ''' queries.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_EscolaEntidadeElementosMISI")> _
    Public Property Pk_EscolaEntidadeElementosMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_EscolaEntidadeElementosMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EscolaEntidadeElementosMISI, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' Null reads as 0, indistinguishable here from a stored 0; Fk_EscolaHasValue tells
            ' them apart. A null value therefore serializes to XML as 0 and is read back as a real
            ' 0.
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing, 0, GetColumnValue(Of Integer?)(Columns.Fk_Escola))
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            Return (GetColumnValue(Of Integer?)(Columns.Fk_Escola) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            ' False stores null; True fills only a null column with 0. Example: from NULL, True
            ' gives 0 and HasValue True; from 12, True leaves 12.
            If value = False Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("DesignacaoElemento")> _
    Public Property DesignacaoElemento() As String
        Get
            Return GetColumnValue(Of String)(Columns.DesignacaoElemento)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.DesignacaoElemento, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            ' Null reads as 1 January 1900, the same date CreatedOnHasValue = True writes into a
            ' null column, so that date may be either real or a filled-in null.
            Return If(GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of DateTime?)(Columns.CreatedOn))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of DateTime?)(Columns.CreatedOn) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null; True writes 1900-01-01 only when the column is
            ' null, keeping any real date.
            If value = False Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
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
            Return If(GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of DateTime?)(Columns.ModifiedOn))
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            Return (GetColumnValue(Of DateTime?)(Columns.ModifiedOn) IsNot Nothing)
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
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

#Region "ForeignKey Properties"


#End Region

#Region "Object Data Source support"

    ''' <summary>
    ''' Adds a row from plain values: the parameterless constructor marks the record new, the key is
    ''' left for the database, and the value-type arguments mean FK_Escola, CreatedOn and ModifiedOn
    ''' are always written with values, never null, while DesignacaoElemento and the audit strings
    ''' take whatever strings are passed.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varDesignacaoElemento As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EscolaEntidadeElementosMISI()

        item.Fk_Escola = varFk_Escola

        item.DesignacaoElemento = varDesignacaoElemento

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Within an ASP.NET request Save receives the request user's name; with no HttpContext it
        ' receives the current thread principal's name.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the row with this key from the arguments alone, without reading it first, so the
    ''' creation audit values are replaced too.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EscolaEntidadeElementosMISI As Integer, ByVal varFk_Escola As Integer, ByVal varDesignacaoElemento As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New EscolaEntidadeElementosMISI()

        item.Pk_EscolaEntidadeElementosMISI = varPk_EscolaEntidadeElementosMISI

        item.Fk_Escola = varFk_Escola

        item.DesignacaoElemento = varDesignacaoElemento

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Clears the new flag the constructor set, so Save updates the keyed row instead of
        ' inserting another.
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
    ''' Indices 0 to 6 in these accessors mirror the order of the Add calls in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EscolaEntidadeElementosMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoElementoColumn() As TableSchema.TableColumn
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

#End Region
#Region "Columns Struct"
    ''' <summary>
    ''' Database column names used for value lookups; each must equal a ColumnName in
    ''' GetTableSchema, including the PK_ and FK_ spelling that differs from the property names.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' Visual Basic requires a structure to have at least one instance field; all other members
        ''' here are shared.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_EscolaEntidadeElementosMISI As String = "PK_EscolaEntidadeElementosMISI"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared DesignacaoElemento As String = "DesignacaoElemento"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region
End Class
End Namespace
