' Maps the dbo.C_TipologiaCurso table, a key plus a required Designacao, onto an active-record
' type, and pairs it with a typed list of such records. The record's constructors build and
' register the schema once, then mark the record new or load it. Its properties read and write
' values by the names in Columns. The shared Insert and Update helpers save under the current web
' or thread user name. The list's Filter prunes already loaded items in memory using the list's
' own where conditions, and CursoRecords reaches related Curso rows through their foreign key.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "Collection"
<Serializable()>
Public Class TipologiaCursoCollection
    Inherits SubSonic.ActiveList(Of TipologiaCurso, TipologiaCursoCollection)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Removes, in memory, every loaded item that fails one of the Equals conditions in wheres, and
    ''' returns this same list. A condition with any other comparison never removes anything.
    ''' </summary>
    Public Function Filter() As TipologiaCursoCollection
        Dim i As Integer
        Dim o As TipologiaCurso
        ' Walking from the last index down means removing an item never shifts an index not yet
        ' visited.
        For i = Me.Count - 1 To 0 Step -1
            o = Me(i)
            For Each w As SubSonic.Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' The condition's column name is matched to a public instance property ignoring
                ' case, so "pk_tipologiacurso" finds Pk_TipologiaCurso.
                Dim pi As System.Reflection.PropertyInfo = o.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(o, Nothing)
                    Select Case w.Comparison
                        Case SubSonic.Comparison.Equals
                            ' The boxed property value's own Equals is used, so an Integer 5
                            ' matches an Integer parameter of 5 but not a Long 5.
                            If Not val.Equals(w.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(o)
                    ' Once an item is removed, the remaining conditions are skipped for it.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
#End Region

#Region "Table Struct"
<Serializable()>
Public Class TipologiaCurso
    Inherits SubSonic.ActiveRecord(Of TipologiaCurso)

#Region ".ctors and Default Settings"

#Region " Design time initialization  "
    ''' <summary>
    ''' Builds the schema, applies the defaults and marks the record new, so Save inserts.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
#End Region

    ''' <summary>
    ''' Forces the schema's column defaults only when asked; with False no defaults are applied
    ''' before marking the record new.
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
    ''' Loads the row with this primary key instead of marking the record new.
    ''' </summary>
    Public Sub New(ByVal keyID As [Object])
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    Public Sub New(ByVal columnName As String, ByVal columnValue As [Object])
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region " Schema and Query Accessor  "
    ''' <summary>
    ''' The schema Of this table.
    ''' </summary>

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema lazily, so shared members work before any instance is constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property


    Private Shared Sub GetTableSchema()
        ' The schema is built once per type and registered under "C_TipologiaCurso" for later
        ' queries.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("C_TipologiaCurso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkTipologiaCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkTipologiaCurso.ColumnName = "PK_TipologiaCurso"
            colvarPkTipologiaCurso.DataType = DbType.Int32
            colvarPkTipologiaCurso.MaxLength = 0
            colvarPkTipologiaCurso.AutoIncrement = True
            colvarPkTipologiaCurso.IsNullable = False
            colvarPkTipologiaCurso.IsPrimaryKey = True
            colvarPkTipologiaCurso.IsForeignKey = False
            colvarPkTipologiaCurso.IsReadOnly = False
            schema.Columns.Add(colvarPkTipologiaCurso)

            Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            colvarDesignacao.MaxLength = 50
            colvarDesignacao.AutoIncrement = False
            ' Designacao is declared non-nullable with a 50-character limit, so Insert and Update
            ' are expected to receive a value within that length.
            colvarDesignacao.IsNullable = False
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schema.Columns.Add(colvarDesignacao)


            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_TipologiaCurso", schema)
        End If
    End Sub

#End Region

#Region "Query Accessor"
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region " Props "

    <XmlAttribute("Pk_TipologiaCurso")>
    Public Property Pk_TipologiaCurso() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_TipologiaCurso)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_TipologiaCurso, value)
        End Set
    End Property


    <XmlAttribute("Designacao")>
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Each string must equal the ColumnName used in GetTableSchema, because values are stored and
    ''' read under these keys.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' headers necessários para seleccionar um nomeado quando o nome coluna tem traços pelo meio
        Dim x As Integer
        Public Shared Pk_TipologiaCurso As String = "PK_TipologiaCurso"
        Public Shared Designacao As String = "Designacao"
    End Structure
#End Region

#Region " Typed Columns "

#End Region

#Region " Shared Query Methods "

    ''' <summary>
    ''' Runs a fresh query on each call and returns the Curso rows whose Fk_TipologiaCurso equals
    ''' this record's key.
    ''' </summary>
    Public Function CursoRecords() As CursoCollection
        Return New CursoCollection().Where(Curso.Columns.Fk_TipologiaCurso, Pk_TipologiaCurso).Load()
    End Function

#End Region

#Region " Shared Insert "
    ''' <summary>
    ''' The key is left unset because the column auto-increments and the database assigns it.
    ''' </summary>
    Public Shared Sub Insert(varDesignacao As String)
        Dim item As New TipologiaCurso
        item.Designacao = varDesignacao

        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region

#Region " Shared Update "
    Public Shared Sub Update(varPk_TipologiaCurso As Integer, varDesignacao As String)
        Dim item As New TipologiaCurso
        item.Pk_TipologiaCurso = varPk_TipologiaCurso
        item.Designacao = varDesignacao
        ' Clearing IsNew makes Save update the row with key varPk_TipologiaCurso rather than
        ' insert a new one.
        item.IsNew = False

        If (System.Web.HttpContext.Current IsNot Nothing) Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub
#End Region

#Region "Columns Enum"

#End Region


#Region " Helpers "
    ''' <summary>
    ''' Positions 0 and 1 follow the order in which GetTableSchema adds the columns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_TipologiaCursoColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoColumn As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Sub SetPKValues()


    End Sub

#End Region

#Region " Deep Save "

    ''' <summary>
    ''' Calls only Save, so Curso records reached through CursoRecords are not saved here.
    ''' </summary>
    Public Sub DeepSave()
        Save()

    End Sub
#End Region

End Class
#End Region
End Namespace
