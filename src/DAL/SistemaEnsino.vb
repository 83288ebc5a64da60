' Maps the dbo.C_SistemaEnsino table, a key and a required Designacao, to a SubSonic ActiveRecord,
' and adds a collection class with an in-memory Filter. Constructors build and register the table
' schema once through SetSQLProps before setting defaults and loading or marking the record new.
' The record also fetches the AreaFormacao and Curso rows that point at its key. The shared Insert
' and Update methods save records built from their arguments under the current user's name, and
' DeepSave saves only this record.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the SistemaEnsino class.
    ''' </summary>
    <Serializable()>
    Public Class SistemaEnsinoCollection
        Inherits ActiveList(Of SistemaEnsino, SistemaEnsinoCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters loaded items in memory, walking backwards so removals do not skip items. An item
        ''' is dropped when any Equals test fails; other comparisons keep it. ColumnName must match
        ''' a property name, ignoring case.
        ''' </summary>
        Public Function Filter() As SistemaEnsinoCollection
            ' Each Equals test compares by runtime type as well as value. For example, a
            ' ParameterValue of Long 3 never matches an Integer key of 3, so that item is removed.
            ' With no conditions, the list is returned unchanged.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As SistemaEnsino = Me(i)
                For Each whereTest As Where In wheres
                    Dim compare As Boolean = False
                    ' The lookup goes through the runtime type of the item, so only public
                    ' instance properties are found.
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereTest.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If prop.CanRead Then
                        Dim val = prop.GetValue(item, Nothing)

                        Select Case whereTest.Comparison
                            Case Comparison.Equals
                                If Not [val].Equals(whereTest.ParameterValue) Then
                                    compare = True
                                End If
                        End Select
                    End If
                    If compare Then
                        Me.Remove(item)
                        ' Once the item is removed, its remaining conditions are not tested.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same list, filtered in place.
            Return Me
        End Function
    End Class
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the C_SistemaEnsino table.
    ''' </summary>
    <Serializable()>
    Public Class SistemaEnsino
        Inherits ActiveRecord(Of SistemaEnsino)
#Region ". Ctors ."
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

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
        ''' Loads by primary key after the schema and defaults are in place, so defaults only remain
        ''' in columns the load does not fill.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
#End Region

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' Runs its body once per type. After BaseSchema is set and the schema is added to the
        ''' "SubSonicProvider" provider, later calls do nothing.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tableSchema As TableSchema.Table
                tableSchema = New TableSchema.Table("C_SistemaEnsino", TableType.Table, DataService.GetInstance("SubSonicProvider"))

                tableSchema.Columns = New TableSchema.TableColumnCollection
                tableSchema.SchemaName = "dbo"
                'columns
                Dim colvarPk_SistemaEnsino As New TableSchema.TableColumn(tableSchema)
                colvarPk_SistemaEnsino.ColumnName = "PK_SistemaEnsino"
                colvarPk_SistemaEnsino.DataType = DbType.Int32
                colvarPk_SistemaEnsino.MaxLength = 0
                colvarPk_SistemaEnsino.AutoIncrement = True
                colvarPk_SistemaEnsino.IsNullable = False
                colvarPk_SistemaEnsino.IsPrimaryKey = True
                colvarPk_SistemaEnsino.IsForeignKey = False
                colvarPk_SistemaEnsino.IsReadOnly = False

                tableSchema.Columns.Add(colvarPk_SistemaEnsino)

                Dim colvarDesignacao As New TableSchema.TableColumn(tableSchema)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                colvarDesignacao.MaxLength = 100
                colvarDesignacao.AutoIncrement = False
                ' Designacao is declared not nullable, so a record saved without it does not match
                ' this schema.
                colvarDesignacao.IsNullable = False
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False

                tableSchema.Columns.Add(colvarDesignacao)

                BaseSchema = tableSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("C_SistemaEnsino", tableSchema)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region ". Props ."
        <XmlAttribute("Pk_SistemaEnsino")>
        Public Property Pk_SistemaEnsino As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_SistemaEnsino)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_SistemaEnsino, value)
            End Set
        End Property

        <XmlAttribute("Designacao")>
        Public Property Designacao As String
            Get
                Return GetColumnValue(Of String)(Columns.Designacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Designacao, value)
            End Set
        End Property


#End Region

#Region ". Foreign Collections ."
        ''' <summary>
        ''' Builds an AreaFormacao collection restricted to rows whose Fk_SistemaEnsino equals this
        ''' record's key, and loads it. Each call runs a new load instead of caching the result.
        ''' </summary>
        Public Function AreaFormacaoRecords() As AreaFormacaoCollection
            Return New AreaFormacaoCollection().Where(AreaFormacao.Columns.Fk_SistemaEnsino, Pk_SistemaEnsino).Load()
        End Function

        ''' <summary>
        ''' Same pattern for Curso rows that point at this record's key.
        ''' </summary>
        Public Function CursoRecords() As CursoCollection
            Return New CursoCollection().Where(Curso.Columns.Fk_SistemaEnsino, Pk_SistemaEnsino).Load()
        End Function
#End Region

#Region ". ObjectDataSource support ."
        '''<summary>
        ''' Inserts a record, can be used with the Object Data Source
        '''</summary>
        Public Shared Sub Insert(ByVal varDesignacao As String)
            ' Only Designacao is set, because the database assigns PK_SistemaEnsino.
            Dim item As New SistemaEnsino()
            item.Designacao = varDesignacao
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

        '''<summary>
        ''' Updates a record, can be used with the Object Data Source
        '''</summary>
        Public Shared Sub Update(ByVal varPk_SistemaEnsino As Integer, ByVal varDesignacao As String)
            Dim item As New SistemaEnsino()
            item.Pk_SistemaEnsino = varPk_SistemaEnsino
            item.Designacao = varDesignacao
            ' The item was marked new by its constructor. Clearing IsNew makes Save update the row
            ' with varPk_SistemaEnsino rather than insert a copy.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub


#End Region


#Region ". Columns ."
        ''' <summary>
        ''' Reads fixed positions in Schema.Columns, so it relies on the key being added first and
        ''' Designacao second.
        ''' </summary>
        Public Shared ReadOnly Property Pk_SistemaEnsinoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

#End Region

#Region ". Columns Struct ."
        ''' <summary>
        ''' Holds the exact database column names. "PK_SistemaEnsino" differs in case from the
        ''' property Pk_SistemaEnsino.
        ''' </summary>
        Public Structure Columns

            Public Shared Pk_SistemaEnsino As String = "PK_SistemaEnsino"
            Public Shared Designacao As String = "Designacao"
            Dim x As Integer
        End Structure
#End Region

#Region ". Update PK Collections And Deep Save ."
        Public Sub SetPKValues()
        End Sub

        ''' <summary>
        ''' Calls Save on this record alone. Rows returned by AreaFormacaoRecords or CursoRecords
        ''' are not saved here.
        ''' </summary>
        Public Sub DeepSave()
            Save()
        End Sub
#End Region
    End Class

End Namespace
