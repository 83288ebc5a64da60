' Maps the D_NacionalidadeMISI table to SubSonic ActiveRecord and ActiveList types.
' NacionalidadeMISI builds the table schema once, in shared state, and registers it with the
' "SubSonicProvider" data provider. Its typed properties read and write columns through the names
' in Columns, and the typed column accessors index into that same schema.
' NacionalidadeMISICollection adds an in-memory Filter that drops loaded items failing its
' equality conditions. Shared Insert and Update methods save a row with the current web or thread
' user name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the NacionalidadeMISI class.
    ''' </summary>
    <Serializable()> _
    Public Class NacionalidadeMISICollection
        Inherits ActiveList(Of NacionalidadeMISI, NacionalidadeMISICollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>NacionalidadeMISICollection</returns>
        Public Function Filter() As NacionalidadeMISICollection
            ' Walks from the last index down to 0, so removing an item never shifts an item still
            ' to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As NacionalidadeMISI = Me(i)

                ' Conditions come from the collection's Where calls. An item is dropped as soon as
                ' one condition rejects it, and the remaining conditions are then skipped.
                For Each Where As Where In wheres
                    Dim isMatch As Boolean = False
                    ' Use reflection to get the property of the object
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    ' The property is found by column name, ignoring case, so "sigla" resolves to
                    ' Sigla.
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        If Where.Comparison = Comparison.Equals Then
                            ' The test uses Object.Equals, so both the value and the type must
                            ' match. For a condition Sigla = "PT", an item with "ES" is removed
                            ' and one with "PT" stays. A boxed Long 5 never equals an Integer 5,
                            ' so such items are removed. Conditions with any comparison other than
                            ' Equals never remove anything.
                            If Not val.Equals(Where.ParameterValue) Then
                                isMatch = True
                            End If
                        End If
                    End If
                    ' Here isMatch means "fails the condition", so true leads to removal.
                    If isMatch Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same instance after removing items in place, so earlier references to
            ' this collection see the filtered contents.
            Return Me
        End Function

    End Class
    ''' <summary>
    ''' An ActiveRecord class which can be used as an exchange object for your NacionalidadeMISI table..
    ''' </summary>
    <Serializable()> _
    Public Class NacionalidadeMISI
        Inherits ActiveRecord(Of NacionalidadeMISI)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Builds the schema, applies SetDefaults, and marks the item new, so Save inserts it.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With False no defaults are applied at all. With True ForceDefaults runs. Either way the
        ''' item is marked new.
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
        ''' Loads the row with this key. The item is not marked new here, unlike the parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by an arbitrary column and value pair instead of the key.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared, so any constructor or the Schema property can make sure the schema exists before
        ''' a column is touched.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Lazy path for callers that use Schema before any instance exists, such as the
                ' Typed Columns accessors.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' The IsSchemaInitialized guard makes repeated calls cheap, and the schema is built
            ' and registered only on the first call.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_NacionalidadeMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkNacionalidadeMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkNacionalidadeMISI.ColumnName = "PK_NacionalidadeMISI"
                colvarPkNacionalidadeMISI.DataType = DbType.Int32
                colvarPkNacionalidadeMISI.MaxLength = 0
                ' The key is auto-incremented and non-nullable, which is why Insert methods never
                ' assign it.
                colvarPkNacionalidadeMISI.AutoIncrement = True
                colvarPkNacionalidadeMISI.IsNullable = False
                colvarPkNacionalidadeMISI.IsPrimaryKey = True
                colvarPkNacionalidadeMISI.IsForeignKey = False
                colvarPkNacionalidadeMISI.IsReadOnly = False
                schema.Columns.Add(colvarPkNacionalidadeMISI)
                Dim colvarSigla As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarSigla.ColumnName = "Sigla"
                colvarSigla.DataType = DbType.AnsiString
                ' The AnsiString lengths (Sigla 50, Nacionalidade 255) are the maximum declared
                ' for these columns.
                colvarSigla.MaxLength = 50
                colvarSigla.AutoIncrement = False
                colvarSigla.IsNullable = True
                colvarSigla.IsPrimaryKey = False
                colvarSigla.IsForeignKey = False
                colvarSigla.IsReadOnly = False
                schema.Columns.Add(colvarSigla)
                Dim colvarNacionalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNacionalidade.ColumnName = "Nacionalidade"
                colvarNacionalidade.DataType = DbType.AnsiString
                colvarNacionalidade.MaxLength = 255
                colvarNacionalidade.AutoIncrement = False
                colvarNacionalidade.IsNullable = True
                colvarNacionalidade.IsPrimaryKey = False
                colvarNacionalidade.IsForeignKey = False
                colvarNacionalidade.IsReadOnly = False
                schema.Columns.Add(colvarNacionalidade)
                Dim colvarIDDordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarIDDordazo.ColumnName = "IDDordazo"
                colvarIDDordazo.DataType = DbType.Int32
                colvarIDDordazo.MaxLength = 0
                colvarIDDordazo.AutoIncrement = False
                ' IDDordazo is the only nullable Int32 column, which is why it has the HasValue
                ' companion property.
                colvarIDDordazo.IsNullable = True
                colvarIDDordazo.IsPrimaryKey = False
                colvarIDDordazo.IsForeignKey = False
                colvarIDDordazo.IsReadOnly = False
                schema.Columns.Add(colvarIDDordazo)
                ' BaseSchema is assigned before registration so Schema can return it as soon as
                ' this method finishes.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_NacionalidadeMISI", schema)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        Public Shared Function CreateQuery() As Query
            ' Every call returns a new, unfiltered Query over this table for callers to add
            ' conditions to.
            Return New Query(Schema)
        End Function
#End Region

#Region "Columns Struct"
        Public Structure Columns

            Dim x As Integer
            ''' <summary>
            ''' These strings must equal the ColumnName values set in GetTableSchema, because the
            ''' properties look columns up by them.
            ''' </summary>
            Public Shared Pk_NacionalidadeMISI As String = "PK_NacionalidadeMISI"
            Public Shared Sigla As String = "Sigla"
            Public Shared Nacionalidade As String = "Nacionalidade"
            Public Shared IDDordazo As String = "IDDordazo"

        End Structure

#End Region
#Region "Properties"

        <XmlAttribute("Pk_NacionalidadeMISI")> _
        Public Property Pk_NacionalidadeMISI() As Integer
            Get
                ' Reads the key column through the shared name in Columns.
                Return GetColumnValue(Of Integer)(Columns.Pk_NacionalidadeMISI)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_NacionalidadeMISI, value)
            End Set
        End Property

        <XmlAttribute("Sigla")> _
        Public Property Sigla() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sigla)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sigla, value)
            End Set
        End Property

        <XmlAttribute("Nacionalidade")> _
        Public Property Nacionalidade() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nacionalidade)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Nacionalidade, value)
            End Set
        End Property

        <XmlAttribute("IDDordazo")> _
        Public Property IDDordazo() As Integer
            Get
                ' A NULL column is reported as 0, so a stored 0 and NULL look the same here. Use
                ' IDDordazoHasValue to tell them apart.
                Dim tmpData As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazo)
                If Not tmpData.HasValue Then
                    Return 0
                Else
                    Return tmpData.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Always writes a non-null Integer, so this setter cannot store NULL.
                SetColumnValue(Columns.IDDordazo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IDDordazoHasValue() As Boolean
            Get
                ' True only when the stored value is not NULL, so a stored 0 gives True while NULL
                ' gives False.
                If GetColumnValue(Of Integer?)(Columns.IDDordazo) IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim tmpData As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazo)
                ' False writes NULL. True writes 0 only when the column is currently NULL. True on
                ' a column holding 7 leaves the 7 unchanged.
                If value = False Then
                    SetColumnValue(Columns.IDDordazo, Nothing)
                ElseIf value = True And Not tmpData.HasValue() Then
                    SetColumnValue(Columns.IDDordazo, 0)
                End If
            End Set
        End Property
#End Region

#Region "Typed Columns"

        Public Shared ReadOnly Property Pk_NacionalidadeMISIColumn() As TableSchema.TableColumn
            Get
                ' Index 0 matches the first column added in GetTableSchema; the other accessors
                ' follow the same add order.
                Return Schema.Columns(0)
            End Get
        End Property


        Public Shared ReadOnly Property SiglaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property


        Public Shared ReadOnly Property NacionalidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property


        Public Shared ReadOnly Property IDDordazoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

#End Region

#Region "Methods"

        Public Shared Sub Insert(ByVal varSigla As String, ByVal varNacionalidade As String, ByVal varIDDordazo As Integer)
            ' A parameterless construction marks the item new, so Save inserts it and the database
            ' assigns the key.
            Dim item As New NacionalidadeMISI()

            item.Sigla = varSigla
            item.Nacionalidade = varNacionalidade
            item.IDDordazo = varIDDordazo

            ' Picks the user name the same way the controllers do, but resolves it on every call
            ' with no caching.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub


        Public Shared Sub Update(ByVal varPk_NacionalidadeMISI As Integer, ByVal varSigla As String, ByVal varNacionalidade As String, ByVal varIDDordazo As Integer)
            ' The item is built with the parameterless constructor, but all four columns are then
            ' overwritten, so its defaults do not reach the row.
            Dim item As New NacionalidadeMISI()

            item.Pk_NacionalidadeMISI = varPk_NacionalidadeMISI
            item.Sigla = varSigla
            item.Nacionalidade = varNacionalidade
            item.IDDordazo = varIDDordazo

            ' Clearing IsNew makes Save update the row with the given key instead of inserting a
            ' new row.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

    End Class
End Namespace
