' Maps the dbo.C_GrupoOpcaoDisciplinar table to a SubSonic ActiveRecord class with a matching list
' type. GetTableSchema builds the schema once, keeps it in BaseSchema and registers it with the
' SubSonicProvider. The constructors, the Schema property and the typed column accessors all reach
' it through SetSQLProps. Column values are read and written by name through the Columns
' structure, and the nullable integer columns Minimo and Maximo read as 0 when NULL and expose a
' HasValue flag. MatrizCurricularRecords loads related MatrizCurricular rows by this record's key,
' and Insert and Update save a freshly built record under the current user name.
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Reflection
Imports System.Threading
Imports System.Collections.Generic
Imports System.Xml.Serialization


Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the GrupoOpcaoDisciplinar class.
    ''' </summary>
    <Serializable()> _
    Public Class GrupoOpcaoDisciplinarCollection
        Inherits ActiveList(Of GrupoOpcaoDisciplinar, GrupoOpcaoDisciplinarCollection)

#Region "Custom Filters"

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>GrupoOpcaoDisciplinarCollection</returns>
        Function Filter() As GrupoOpcaoDisciplinarCollection
            ' Iterates from the end so that removing an item does not shift the indexes still to
            ' be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As GrupoOpcaoDisciplinar = Me(i)
                ' An item is dropped on the first condition in wheres that it fails, and Exit For
                ' skips its remaining conditions; with no conditions the list comes back
                ' unchanged.
                For Each test As SubSonic.Where In wheres
                    Dim removeItem As Boolean = False
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
                    ' GetProperty ignores case here, so test.ColumnName must match a public
                    ' property name of GrupoOpcaoDisciplinar apart from letter case.
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        ' Only Comparison.Equals conditions can remove an item; conditions with
                        ' other comparisons are passed over.
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                ' val.Equals uses the property's runtime type, so a parameter of
                                ' another numeric type never matches: Integer 3 against Long 3 is
                                ' False and the item is removed.
                                If Not val.Equals(test.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Filters in place and returns the same list instance, so the caller's list is changed
            ' too.
            Return Me
        End Function

#End Region

    End Class

    ''' <summary>
    ''' An ActiveRecord class wrapping the C_GrupoOpcaoDisciplinar table.
    ''' </summary>
    <Serializable()> _
    Public Class GrupoOpcaoDisciplinar
        Inherits ActiveRecord(Of GrupoOpcaoDisciplinar)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Constructs a new GrupoOpcaoDisciplinar object.
        ''' </summary>
        Public Sub New()
            ' The schema is set up first, then defaults, then MarkNew, so that a later Save
            ' inserts a new row.
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoOpcaoDisciplinar object.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            ' This is the only constructor that can skip SetDefaults: True applies ForceDefaults,
            ' and False applies neither default routine.
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoOpcaoDisciplinar object.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            ' Defaults are set first, and LoadByKey then loads the row with this primary key value
            ' over them.
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoOpcaoDisciplinar object.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            ' Loads the record by an arbitrary column; columnName should be one of the Columns
            ' names.
            LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Retrieves the table's schema.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema lazily so that shared members such as CreateQuery and the
                ' typed columns work before any instance exists.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' Runs once per type; after that the schema is neither rebuilt nor registered again.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table
                schemaTable = New TableSchema.Table("C_GrupoOpcaoDisciplinar", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection
                schemaTable.SchemaName = "dbo"

                ' The add order fixes the indexes used by the typed column properties: 0 key, 1
                ' Designacao, 2 Abreviatura, 3 Minimo, 4 Maximo. Adding a column anywhere other
                ' than the end shifts them.
                Dim colvarPkGrupoOpcaoDisciplinar = New TableSchema.TableColumn(schemaTable)
                colvarPkGrupoOpcaoDisciplinar.ColumnName = "PK_GrupoOpcaoDisciplinar"
                colvarPkGrupoOpcaoDisciplinar.DataType = DbType.Int32
                colvarPkGrupoOpcaoDisciplinar.MaxLength = 0
                ' The key is generated by the database, so Insert leaves it unset.
                colvarPkGrupoOpcaoDisciplinar.AutoIncrement = True
                colvarPkGrupoOpcaoDisciplinar.IsNullable = False
                colvarPkGrupoOpcaoDisciplinar.IsPrimaryKey = True
                colvarPkGrupoOpcaoDisciplinar.IsForeignKey = False
                colvarPkGrupoOpcaoDisciplinar.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkGrupoOpcaoDisciplinar)

                Dim colvarDesignacao = New TableSchema.TableColumn(schemaTable)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                colvarDesignacao.MaxLength = 255
                colvarDesignacao.AutoIncrement = False
                ' Designacao is the only required non-key column; Abreviatura, Minimo and Maximo
                ' accept NULL.
                colvarDesignacao.IsNullable = False
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False
                schemaTable.Columns.Add(colvarDesignacao)

                Dim colvarAbreviatura = New TableSchema.TableColumn(schemaTable)
                colvarAbreviatura.ColumnName = "Abreviatura"
                colvarAbreviatura.DataType = DbType.AnsiString
                colvarAbreviatura.MaxLength = 255
                colvarAbreviatura.AutoIncrement = False
                colvarAbreviatura.IsNullable = True
                colvarAbreviatura.IsPrimaryKey = False
                colvarAbreviatura.IsForeignKey = False
                colvarAbreviatura.IsReadOnly = False
                schemaTable.Columns.Add(colvarAbreviatura)

                Dim colvarMinimo = New TableSchema.TableColumn(schemaTable)
                colvarMinimo.ColumnName = "Minimo"
                colvarMinimo.DataType = DbType.Int32
                colvarMinimo.MaxLength = 0
                colvarMinimo.AutoIncrement = False
                colvarMinimo.IsNullable = True
                colvarMinimo.IsPrimaryKey = False
                colvarMinimo.IsForeignKey = False
                colvarMinimo.IsReadOnly = False
                schemaTable.Columns.Add(colvarMinimo)

                Dim colvarMaximo = New TableSchema.TableColumn(schemaTable)
                colvarMaximo.ColumnName = "Maximo"
                colvarMaximo.DataType = DbType.Int32
                colvarMaximo.MaxLength = 0
                colvarMaximo.AutoIncrement = False
                colvarMaximo.IsNullable = True
                colvarMaximo.IsPrimaryKey = False
                colvarMaximo.IsForeignKey = False
                colvarMaximo.IsReadOnly = False
                schemaTable.Columns.Add(colvarMaximo)

                ' Once BaseSchema is set the Schema property stops rebuilding, and registering
                ' under the table name lets provider queries find this definition.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("C_GrupoOpcaoDisciplinar", schemaTable)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        <XmlAttribute("Pk_GrupoOpcaoDisciplinar")> _
        Public Property Pk_GrupoOpcaoDisciplinar() As Integer
            Get
                ' Accessors go through the base record by column name, so each Columns string must
                ' match a ColumnName from GetTableSchema.
                Return GetColumnValue(Of Integer)(Columns.Pk_GrupoOpcaoDisciplinar)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_GrupoOpcaoDisciplinar, value)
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

        <XmlAttribute("Abreviatura")> _
        Public Property Abreviatura() As String
            Get
                Return GetColumnValue(Of String)(Columns.Abreviatura)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Abreviatura, value)
            End Set
        End Property

        <XmlAttribute("Minimo")> _
        Public Property Minimo() As Integer
            Get
                ' A NULL Minimo reads as 0, the same as a stored 0; use MinimoHasValue to tell
                ' them apart.
                Dim var As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Minimo)
                If (Not var.HasValue) Then
                    Return 0
                Else
                    Return var.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Always stores a value; NULL is written only by setting MinimoHasValue to False.
                SetColumnValue(Columns.Minimo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MinimoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Minimo).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Minimo)
                If Not value Then
                    ' False writes NULL. True fills in 0 only when the column is NULL and leaves
                    ' an existing value alone: a Minimo of 5 with MinimoHasValue set True stays 5.
                    SetColumnValue(Columns.Minimo, Nothing)
                Else
                    ' value is True in this branch, so only the NULL check matters.
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Minimo, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Maximo")> _
        Public Property Maximo() As Integer
            Get
                ' Follows the same rule as Minimo: NULL reads as 0, and MaximoHasValue
                ' distinguishes NULL from a stored 0.
                Dim var As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Maximo)
                If (Not var.HasValue) Then
                    Return 0
                Else
                    Return var.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Maximo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MaximoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Maximo).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Maximo)
                If Not value Then
                    ' Mirrors MinimoHasValue: False writes NULL, and True stores 0 only if the
                    ' column is NULL.
                    SetColumnValue(Columns.Maximo, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Maximo, 0)
                    End If
                End If
            End Set
        End Property

#End Region


#Region "ForeignKey Properties"

        ''' <summary>
        ''' Gets a collection of MatrizCurricularCollection
        ''' </summary>
        ''' <returns>MatrizCurricularCollection</returns>
        Public Function MatrizCurricularRecords() As MatrizCurricularCollection
            ' Runs a new query on each call for MatrizCurricular rows whose
            ' Fk_GrupoOpcaoDisciplinar equals this record's key; the result is not kept on the
            ' record.
            Return New MatrizCurricularCollection().Where(DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, Pk_GrupoOpcaoDisciplinar).Load()
        End Function
      
#End Region

#Region "ObjectDataSource support"

        ''' <summary>
        ''' Inserts a record.
        ''' </summary>
        Public Shared Sub Insert(ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varMinimo As Integer, ByVal varMaximo As Integer)
            ' The new record is marked new, so Save inserts it and the database supplies the key.
            ' Because Minimo and Maximo arrive as Integer parameters, this path stores a number in
            ' them, never NULL.
            Dim item As GrupoOpcaoDisciplinar = New GrupoOpcaoDisciplinar()
            item.Designacao = varDesignacao
            item.Abreviatura = varAbreviatura
            item.Minimo = varMinimo
            item.Maximo = varMaximo
            ' The user name for the save comes from the web request when one exists, and otherwise
            ' from the thread principal.
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_GrupoOpcaoDisciplinar As Integer, ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varMinimo As Integer, ByVal varMaximo As Integer)
            ' The record is built in memory rather than loaded, so every column is overwritten
            ' with the arguments.
            Dim item As GrupoOpcaoDisciplinar = New GrupoOpcaoDisciplinar()
            item.Pk_GrupoOpcaoDisciplinar = varPk_GrupoOpcaoDisciplinar
            item.Designacao = varDesignacao
            item.Abreviatura = varAbreviatura
            item.Minimo = varMinimo
            item.Maximo = varMaximo
            ' Clearing IsNew after construction makes Save update the row with key
            ' varPk_GrupoOpcaoDisciplinar instead of inserting a new one.
            item.IsNew = False
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Utility Methods"

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' The index matches the order in which GetTableSchema adds the columns.
        ''' </summary>
        Public Shared ReadOnly Property Pk_GrupoOpcaoDisciplinarColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property MinimoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property MaximoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

#End Region


#Region "Columns Struct"

        ''' <summary>
        ''' Column-name constants used by the property accessors and available for building Where
        ''' conditions against this table.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A structure needs at least one instance member to compile, and this field serves
            ''' that purpose.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_GrupoOpcaoDisciplinar As String = "PK_GrupoOpcaoDisciplinar"
            Public Shared Designacao As String = "Designacao"
            Public Shared Abreviatura As String = "Abreviatura"
            Public Shared Minimo As String = "Minimo"
            Public Shared Maximo As String = "Maximo"

        End Structure

#End Region

#Region "Update PK Collections"

        Public Sub SetPKValues()

        End Sub

#End Region

#Region "Deep Save"
        Public Sub DeepSave()
            ' Calls the parameterless Save, so unlike Insert and Update no user name is passed.
            ' Only this record is written, not the rows returned by MatrizCurricularRecords.
            Save()

        End Sub


#End Region



    End Class

End Namespace
