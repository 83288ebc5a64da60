' Maps the D_AvaliacaoQualitativa table onto a SubSonic ActiveRecord with a key, Tipo, Descricao
' and FK_Escola, and adds a typed collection that can prune its loaded items in memory.
' Constructors build and register the schema before touching columns, and the properties read and
' write by the names in Columns. The shared Insert and Update methods save an instance built from
' their arguments under the current user's name. Filter works on items already in the collection,
' testing the collection's Where conditions against property values through reflection.
Imports System.Reflection
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the AvaliacaoQualitativa class.
''' </summary>
<Serializable()> _
Public Class AvaliacaoQualitativaCollection
    Inherits ActiveList(Of AvaliacaoQualitativa, AvaliacaoQualitativaCollection)
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' Removes in place each item that fails an Equals condition in the collection's Where list,
    ''' then returns this same collection so calls can be chained. A condition with any other
    ''' comparison never removes an item.
    ''' </summary>
    Public Function Filter() As AvaliacaoQualitativaCollection
        ' Walks from the last index down, so removing an item does not shift the positions still
        ' to visit. For example, with 3 items, removing index 2 leaves items 0 and 1 where they
        ' were.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As AvaliacaoQualitativa = Me(i)
            For Each colFilter As Where In wheres
                ' remove is reset for each condition. The first failing condition removes the
                ' item, and Exit For skips the remaining conditions for it.
                Dim remove As Boolean = False
                ' ColumnName is looked up as a property name of AvaliacaoQualitativa, not as a
                ' database column name, and GetProperty matches ignoring case.
                Dim pi As PropertyInfo = item.GetType.GetProperty(colFilter.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    ' The value is compared to ParameterValue with Equals, so the types must
                    ' match: an Integer property never equals a Long or String parameter holding
                    ' the same number.
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case colFilter.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(colFilter.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns Me rather than a copy.
        Return Me
    End Function
End Class
    
''' <summary>
''' This is an ActiveRecord class which wraps the D_AvaliacaoQualitativa table.
''' </summary>
<Serializable()> _
Public Class AvaliacaoQualitativa
    Inherits ActiveRecord(Of AvaliacaoQualitativa)
#Region " Default Settings "
    ''' <summary>
    ''' Creates a blank record: the schema comes first, then SetDefaults, then MarkNew so that Save
    ''' inserts.
    ''' </summary>
    Sub New()
        SetSQLProps()        
        InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' Skips SetDefaults; when useDatabaseDefaults is True, ForceDefaults loads the database
    ''' defaults instead.
    ''' </summary>
    Sub New(ByVal useDatabaseDefaults As Boolean)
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
    ''' Loads the row whose PK_AvaliacaoQualitativa equals keyID.
    ''' </summary>
    Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by a database column name and value.
    ''' </summary>
    Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region

#Region " Schema and Query Accessor  "

    Protected Shared Sub SetSQLProps()
        GetTableSchema()        
    End Sub
    ''' <summary>
    ''' Builds the schema on demand, so shared members work before any instance exists.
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
    ''' Describes the table in code; once the schema is initialized, the build is skipped.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_AvaliacaoQualitativa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkAvaliacaoQualitativa.ColumnName = "PK_AvaliacaoQualitativa"
            colvarPkAvaliacaoQualitativa.DataType = DbType.Int32
            colvarPkAvaliacaoQualitativa.MaxLength = 0
            colvarPkAvaliacaoQualitativa.AutoIncrement = True
            colvarPkAvaliacaoQualitativa.IsNullable = False
            colvarPkAvaliacaoQualitativa.IsPrimaryKey = True
            colvarPkAvaliacaoQualitativa.IsForeignKey = False
            colvarPkAvaliacaoQualitativa.IsReadOnly = False
            schema.Columns.Add(colvarPkAvaliacaoQualitativa)

            Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipo.ColumnName = "Tipo"
            colvarTipo.DataType = DbType.Int32
            colvarTipo.MaxLength = 0
            colvarTipo.AutoIncrement = False
            colvarTipo.IsNullable = True
            colvarTipo.IsPrimaryKey = False
            colvarTipo.IsForeignKey = False
            colvarTipo.IsReadOnly = False
            schema.Columns.Add(colvarTipo)

            Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricao.ColumnName = "Descricao"
            colvarDescricao.DataType = DbType.AnsiString
            ' Descricao is an ANSI string of at most 50 characters.
            colvarDescricao.MaxLength = 50
            colvarDescricao.AutoIncrement = False
            colvarDescricao.IsNullable = True
            colvarDescricao.IsPrimaryKey = False
            colvarDescricao.IsForeignKey = False
            colvarDescricao.IsReadOnly = False
            schema.Columns.Add(colvarDescricao)

            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False
            schema.Columns.Add(colvarFkEscola)
            
            ' Registered with the provider so that queries can find D_AvaliacaoQualitativa by
            ' name.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_AvaliacaoQualitativa",schema)
        End If
    End Sub
    
    
    ''' <summary>
    ''' Starts a Query on this table through Schema, which builds the table description if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region
    
#Region " Props "
          
    <XmlAttribute("Pk_AvaliacaoQualitativa")> _
    Public Property Pk_AvaliacaoQualitativa() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_AvaliacaoQualitativa)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_AvaliacaoQualitativa, value)
        End Set
    End Property
      
    ''' <summary>
    ''' Tipo reads 0 for null; TipoHasValue tells a stored 0 apart from null.
    ''' </summary>
    <XmlAttribute("Tipo")> _
    Public Property Tipo() As Integer
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tipo)
            If tempValue.HasValue Then Return tempValue.Value Else Return 0
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Tipo, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False writes null. True writes 0 only when the column is null and keeps any existing value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TipoHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tipo).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Tipo)
            If Not value Then
                SetColumnValue(Columns.Tipo, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Tipo, 0)
            End If
        End Set
    End Property

        
    ''' <summary>
    ''' Passed straight through, with no default for null.
    ''' </summary>
    <XmlAttribute("Descricao")> _
    Public Property Descricao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Descricao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Descricao, value)
        End Set
    End Property
      
    ''' <summary>
    ''' FK_Escola uses the same 0-for-null mapping as Tipo.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)
            If tempValue.HasValue Then Return tempValue.Value Else Return 0
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    
    ''' <summary>
    ''' False clears FK_Escola; True seeds 0 only when it is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            Return (GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola).HasValue)
        End Get
        Set(ByVal value As Boolean)
            Dim tempValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not tempValue.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

        
#End Region

    
    
    '''<summary>
    '''Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varTipo As Integer, ByVal varDescricao As String, ByVal varFk_Escola As Integer)
        ' Tipo and Fk_Escola arrive as non-nullable integers, so an insert always stores numbers
        ' there; the key comes from the database.
        Dim item As New AvaliacaoQualitativa()
     
        item.Tipo = varTipo
     
        item.Descricao = varDescricao
     
        item.Fk_Escola = varFk_Escola
    
     
        ' Saves under the web request's user when there is one, otherwise under the thread
        ' principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    '''<summary>
    '''Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_AvaliacaoQualitativa As Integer, ByVal varTipo As Integer, ByVal varDescricao As String, ByVal varFk_Escola As Integer)
        ' Builds an unloaded object with the key set, so all three data columns are overwritten
        ' with the arguments.
        Dim item As New AvaliacaoQualitativa()
     
        item.Pk_AvaliacaoQualitativa = varPk_AvaliacaoQualitativa
     
        item.Tipo = varTipo
     
        item.Descricao = varDescricao
     
        item.Fk_Escola = varFk_Escola
     
        ' Clears the new flag set by New(), so Save updates the row with this key instead of
        ' inserting one.
        item.IsNew = False
    
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region " Columns "
#Region " Columns Struct"
    ''' <summary>
    ''' Column names as stored in the table, used by the properties and available to callers
    ''' building queries.
    ''' </summary>
    Public Structure Columns
        
        ''' <summary>
        ''' Present because a Visual Basic Structure needs an instance member.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_AvaliacaoQualitativa As String = "PK_AvaliacaoQualitativa"
        Public Shared Tipo As String = "Tipo"
        Public Shared Descricao As String = "Descricao"
        Public Shared Fk_Escola As String = "FK_Escola"
    End Structure
#End Region

#Region " Column Accessors "
    ''' <summary>
    ''' Each index must match the order of adds in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_AvaliacaoQualitativaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
        
    Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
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
        
#End Region
#End Region
   
End Class
End Namespace
