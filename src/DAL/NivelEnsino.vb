' Maps the C_NivelEnsino table to an ActiveRecord class and a matching list type. The record's
' table schema is built once, on first use, and registered with the "SubSonicProvider" provider;
' the constructors, Schema and CreateQuery all go through that step first. Properties read and
' write column values by the names in the Columns structure. The typed column accessors look
' columns up by position, so they rely on the order in which GetTableSchema adds the columns.
' Shared Insert and Update build a record from loose arguments and save it under the current
' user's name.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the NivelEnsino class.
    ''' </summary>
    <Serializable()> _
    Public Class NivelEnsinoCollection
        Inherits ActiveList(Of NivelEnsino, NivelEnsinoCollection)
        Public Sub New()
        End Sub

#Region " -- Methods -- "

        ''' <summary>
        ''' Removes, in place, every loaded item that fails any equality condition in wheres, then
        ''' returns this same collection rather than a copy. Each condition's ColumnName is matched
        ''' to a property ignoring case, so "PK_NivelEnsino" finds Pk_NivelEnsino. Only
        ''' Comparison.Equals can cause a removal; conditions with any other comparison keep the
        ''' item. Object.Equals treats two Nothing values as equal and Nothing against a value as
        ''' unequal.
        ''' </summary>
        Public Function Filter() As NivelEnsinoCollection
            Dim c As Integer = Me.Count - 1

            ' Walks from the last index down to 0 so that removing an item shifts only positions
            ' already visited; with three items, removing index 2 leaves indexes 1 and 0
            ' unchanged.
            Dim iCount As Integer = c
            While iCount >= 0

                Dim oItem As NivelEnsino = Me(iCount)
                For Each iWhere As Where In wheres
                    Dim del As Boolean = False
                    Dim prop As Reflection.PropertyInfo = oItem.GetType.GetProperty(iWhere.ColumnName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)

                    If prop.CanRead Then
                        Dim value = prop.GetValue(oItem, Nothing)
                        Select Case iWhere.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(value, iWhere.ParameterValue) Then del = True
                        End Select
                    End If
                    ' One failed condition is enough, so the loop over the remaining conditions
                    ' stops once the item is removed.
                    If del Then
                        Me.Remove(oItem)
                        Exit For
                    End If
                Next

                iCount -= 1
            End While
            Return Me
        End Function
#End Region

    End Class
    ' End Collection Class

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the C_NivelEnsino table.
    ''' </summary>
    <Serializable()> _
    Public Class NivelEnsino
        Inherits ActiveRecord(Of NivelEnsino)

#Region " -- Constructors -- "

        ''' <summary>
        ''' SetSQLProps must run first, because setting defaults and marking the record new both
        ''' depend on the table schema being built.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With True, defaults are forced through ForceDefaults; with False, no defaults are set at
        ''' all, unlike the parameterless constructor.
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
        ''' Builds a record with defaults, then fills it from the row whose primary key equals
        ''' keyID.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Fills the record from the row where the named column equals columnValue, after the
        ''' schema and defaults are set.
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

#Region " -- Schema and Query Accessor  -- "

        ''' <summary>
        ''' Builds the schema on first access, so shared members such as CreateQuery and the typed
        ''' column accessors work before any record is constructed.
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

            ' The IsSchemaInitialized guard keeps the table from being built and registered again
            ' on later constructions.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As New TableSchema.Table("C_NivelEnsino", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Columns are added in a fixed order: PK_NivelEnsino, Designacao, Abreviatura,
                ' Tipo, Ordem. The typed column accessors read them by index 0 to 4, so reordering
                ' here would make those accessors return the wrong column.
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns

                Dim colvarPkNivelEnsino As New TableSchema.TableColumn(schemaTable)
                colvarPkNivelEnsino.ColumnName = "PK_NivelEnsino"
                colvarPkNivelEnsino.DataType = DbType.Int32
                colvarPkNivelEnsino.MaxLength = 0
                ' The key is generated by the database, which is why Insert never sets it.
                colvarPkNivelEnsino.AutoIncrement = True
                colvarPkNivelEnsino.IsNullable = False
                colvarPkNivelEnsino.IsPrimaryKey = True
                colvarPkNivelEnsino.IsForeignKey = False
                colvarPkNivelEnsino.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkNivelEnsino)

                Dim colvarDesignacao As New TableSchema.TableColumn(schemaTable)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                colvarDesignacao.MaxLength = 255
                colvarDesignacao.AutoIncrement = False
                colvarDesignacao.IsNullable = False
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False
                schemaTable.Columns.Add(colvarDesignacao)

                Dim colvarAbreviatura As New TableSchema.TableColumn(schemaTable)
                colvarAbreviatura.ColumnName = "Abreviatura"
                colvarAbreviatura.DataType = DbType.AnsiString
                colvarAbreviatura.MaxLength = 100
                colvarAbreviatura.AutoIncrement = False
                colvarAbreviatura.IsNullable = False
                colvarAbreviatura.IsPrimaryKey = False
                colvarAbreviatura.IsForeignKey = False
                colvarAbreviatura.IsReadOnly = False
                schemaTable.Columns.Add(colvarAbreviatura)

                Dim colvarTipo As New TableSchema.TableColumn(schemaTable)
                colvarTipo.ColumnName = "Tipo"
                colvarTipo.DataType = DbType.AnsiString
                colvarTipo.MaxLength = 50
                colvarTipo.AutoIncrement = False
                ' Tipo and Ordem are the only nullable columns; Ordem's null is handled by the
                ' Ordem and OrdemHasValue properties.
                colvarTipo.IsNullable = True
                colvarTipo.IsPrimaryKey = False
                colvarTipo.IsForeignKey = False
                colvarTipo.IsReadOnly = False
                schemaTable.Columns.Add(colvarTipo)

                Dim colvarOrdem As New TableSchema.TableColumn(schemaTable)
                colvarOrdem.ColumnName = "Ordem"
                colvarOrdem.DataType = DbType.Int32
                colvarOrdem.MaxLength = 0
                colvarOrdem.AutoIncrement = False
                colvarOrdem.IsNullable = True
                colvarOrdem.IsPrimaryKey = False
                colvarOrdem.IsForeignKey = False
                colvarOrdem.IsReadOnly = False
                schemaTable.Columns.Add(colvarOrdem)

                ' Storing the schema here is what Schema returns from then on.
                BaseSchema = schemaTable
                ' add this schema to the provider
                DataService.Providers("SubSonicProvider").AddSchema("C_NivelEnsino", schemaTable)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " -- Props  -- "
        <XmlAttribute("Pk_NivelEnsino")> _
        Public Property Pk_NivelEnsino() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_NivelEnsino)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_NivelEnsino, value)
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

        <XmlAttribute("Tipo")> _
        Public Property Tipo() As String
            Get
                Return GetColumnValue(Of String)(Columns.Tipo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Tipo, value)
            End Set
        End Property

        <XmlAttribute("Ordem")> _
        Public Property Ordem() As Integer
            Get
                ' A null Ordem is reported as 0, so this getter cannot tell null from a stored 0;
                ' OrdemHasValue makes that distinction.
                Dim val As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
                If Not val.HasValue Then Return 0
                Return val.Value
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Ordem, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property OrdemHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem).HasValue Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' False clears Ordem to null. True sets 0 only when Ordem is currently null and
                ' leaves an existing value alone: null becomes 0, while 7 stays 7.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
                If Not value Then
                    SetColumnValue(Columns.Ordem, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Ordem, 0)
                End If
            End Set
        End Property


#End Region

#Region " -- ForeignKey Properties -- "

#End Region

#Region " - ForeignKey Tables - "

#End Region

#Region " -- Reverse Foreign Key Tables -- "

#Region " - CursoCollection - "

        Public Function CursoRecords() As CursoCollection
            ' Runs a new query on every call, loading the Curso rows whose Fk_NivelEnsino equals
            ' this record's key.
            Return New CursoCollection().Where(Curso.Columns.Fk_NivelEnsino, Pk_NivelEnsino).Load()
        End Function
#End Region

#Region " - Fk_NomeAnoEscolarCollection - "

        Public Function NomeAnoEscolarRecords() As NomeAnoEscolarCollection
            ' Runs a new query on every call, loading the NomeAnoEscolar rows whose Fk_NivelEnsino
            ' equals this record's key.
            Return New NomeAnoEscolarCollection().Where(NomeAnoEscolar.Columns.Fk_NivelEnsino, Pk_NivelEnsino).Load()
        End Function
#End Region

#End Region

#Region " -- Dictionary(Of String, SimpleClass)"

#End Region
#Region " -- ManyToMany Helpers -- "

#End Region

#Region " -- ObjectDataSource support -- "


        ''''' <summary>
        ''''' Inserts a record, can be used with the Object Data Source
        ''''' </summary>
        Public Shared Sub Insert(ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varTipo As String, ByVal varOrdem As Integer)
            ' Starts from a new record with defaults applied. Because varOrdem is an Integer, the
            ' inserted Ordem is never null.
            Dim item As New NivelEnsino()

            item.Designacao = varDesignacao

            item.Abreviatura = varAbreviatura

            item.Tipo = varTipo

            item.Ordem = varOrdem

            ' Inside a web request the save is attributed to the request user; otherwise it falls
            ' back to the current thread principal's name.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''''' <summary>
        ''''' Updates a record, can be used with the Object Data Source
        ''''' </summary>
        Public Shared Sub Update(ByVal varPk_NivelEnsino As Integer, ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varTipo As String, ByVal varOrdem As Integer)
            ' The record is not loaded from the database: every column is overwritten from the
            ' arguments, and Tipo may be written as Nothing.
            Dim item As New NivelEnsino()

            item.Pk_NivelEnsino = varPk_NivelEnsino

            item.Designacao = varDesignacao

            item.Abreviatura = varAbreviatura

            item.Tipo = varTipo

            item.Ordem = varOrdem

            ' Marking the record as not new makes Save update the row with the given key rather
            ' than insert a new one.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region " Typed Columns "


        Public Shared ReadOnly Property Pk_NivelEnsinoColumn() As TableSchema.TableColumn
            Get
                ' Relies on the column order set in GetTableSchema; the same holds for the
                ' accessors below, which use indexes 1 to 4.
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

        Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property


#End Region

#Region "Columns Struct"
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member, and the column
            ''' names are all Shared, so this field is the one instance member.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_NivelEnsino As String = "PK_NivelEnsino"
            Public Shared Designacao As String = "Designacao"
            Public Shared Abreviatura As String = "Abreviatura"
            Public Shared Tipo As String = "Tipo"
            Public Shared Ordem As String = "Ordem"
        End Structure
#End Region

#Region " Update PK Collections "

        Public Sub SetPKValues()

        End Sub
#End Region

#Region " Deep Save "

        ''' <summary>
        ''' Performs a <see cref="Save()">Save</see> operation on the object.
        ''' </summary>
        Public Sub DeepSave()
            ' Save the object
            Save()
        End Sub

#End Region

    End Class
End Namespace
