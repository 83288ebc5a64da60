' Maps the dbo.D_ProfissaoMISI table to a SubSonic active record and adds a typed list class for
' it. Any constructor or the Schema property builds the table schema once. The schema is then
' registered with the "SubSonicProvider" provider, so queries from CreateQuery can resolve the
' table. Typed properties read and write columns through the name strings in Columns, while the
' shared *Column properties reach the same columns by their position. The shared Insert and Update
' methods build a record from plain arguments and save it under the current web or thread user's
' name.
Imports SubSonic
Imports System.Reflection
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ProfissaoMISI class.
''' </summary>
<Serializable()> _
Public Class ProfissaoMISICollection
    Inherits ActiveList(Of ProfissaoMISI, ProfissaoMISICollection)

    ''' <summary>
    ''' Narrows the already loaded items in memory by the list's where clauses. It removes items in
    ''' place and returns this same list. Only clauses whose comparison is Equals can remove an
    ''' item; clauses with any other comparison never do.
    ''' </summary>
    Public Function Filter() As ProfissaoMISICollection
        ' Walks from the last index down to 0, so removing the current item never shifts the
        ' indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfissaoMISI = Me(i)
            For Each clause As SubSonic.Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' The case-insensitive lookup is needed because column and property names differ
                ' in case: the clause column "Classe_id" resolves to Classe_Id, and
                ' "PK_ProfissaoMISI" resolves to Pk_ProfissaoMISI.
                Dim p As PropertyInfo = item.GetType().GetProperty(clause.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)

                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case clause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals compares type as well as value. A Long 5 in the clause
                            ' does not match an Integer 5 on the item, so the item is removed.
                            ' Because the IDDordazoN getter turns NULL into 0, a clause comparing
                            ' IDDordazoN with Nothing removes every item.
                            If Not Object.Equals(value, clause.ParameterValue) Then
                                shouldRemove = True
                            End If


                    End Select
                End If
                ' The first failing clause removes the item and ends the clause loop, so an item
                ' is removed at most once.
                If shouldRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the D_ProfissaoMISI table.
''' </summary>
<Serializable()> _
Partial Public Class ProfissaoMISI
    Inherits ActiveRecord(Of ProfissaoMISI)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds an unsaved record. The schema is ensured first, then SetDefaults applies column
    ''' defaults, and MarkNew flags the record so Save inserts it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' SetDefaults is not called here. When useDatabaseDefaults is True, ForceDefaults runs
    ''' instead; when it is False, neither kind of default is applied.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        MyBase.New()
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
    ''' Loads the row whose PK_ProfissaoMISI equals keyID. Unlike the new-record constructors, it
    ''' does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any single column, e.g. ("CodProf", "X") loads the row whose CodProf is "X".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        MyBase.New()
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema on first access, so CreateQuery and the *Column properties work before any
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

    Private Shared Sub GetTableSchema()
        ' This guard lets every constructor call the method while the table is built and
        ' registered only once.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tbl As TableSchema.Table = New TableSchema.Table("D_ProfissaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tbl.Columns = New TableSchema.TableColumnCollection()
            tbl.SchemaName = "dbo"

            ' Columns are added in a fixed order that the shared *Column properties rely on, using
            ' indexes 0 to 5. Inserting or reordering a column here must be mirrored there.
            Dim colvarPkProfissaoMisi As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarPkProfissaoMisi.ColumnName = "PK_ProfissaoMISI"
            colvarPkProfissaoMisi.DataType = DbType.Int32
            colvarPkProfissaoMisi.MaxLength = 0
            ' The database generates the key, which is why Insert never assigns Pk_ProfissaoMISI.
            colvarPkProfissaoMisi.AutoIncrement = True
            colvarPkProfissaoMisi.IsNullable = False
            colvarPkProfissaoMisi.IsPrimaryKey = True
            colvarPkProfissaoMisi.IsForeignKey = False
            colvarPkProfissaoMisi.IsReadOnly = False
            tbl.Columns.Add(colvarPkProfissaoMisi)

            Dim colvarCodProf As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarCodProf.ColumnName = "CodProf"
            colvarCodProf.DataType = DbType.AnsiString
            colvarCodProf.MaxLength = 50
            colvarCodProf.AutoIncrement = False
            colvarCodProf.IsNullable = True
            colvarCodProf.IsPrimaryKey = False
            colvarCodProf.IsForeignKey = False
            colvarCodProf.IsReadOnly = False
            tbl.Columns.Add(colvarCodProf)

            Dim colvarProfissao As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarProfissao.ColumnName = "Profissao"
            colvarProfissao.DataType = DbType.AnsiString
            colvarProfissao.MaxLength = 255
            colvarProfissao.AutoIncrement = False
            colvarProfissao.IsNullable = True
            colvarProfissao.IsPrimaryKey = False
            colvarProfissao.IsForeignKey = False
            colvarProfissao.IsReadOnly = False
            tbl.Columns.Add(colvarProfissao)

            Dim colvarClasseId As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarClasseId.ColumnName = "Classe_id"
            colvarClasseId.DataType = DbType.AnsiString
            colvarClasseId.MaxLength = 50
            colvarClasseId.AutoIncrement = False
            colvarClasseId.IsNullable = True
            colvarClasseId.IsPrimaryKey = False
            colvarClasseId.IsForeignKey = False
            colvarClasseId.IsReadOnly = False
            tbl.Columns.Add(colvarClasseId)

            Dim colvarIDDordazoN As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarIDDordazoN.ColumnName = "IDDordazoN"
            colvarIDDordazoN.DataType = DbType.Int32
            colvarIDDordazoN.MaxLength = 0
            colvarIDDordazoN.AutoIncrement = False
            colvarIDDordazoN.IsNullable = True
            colvarIDDordazoN.IsPrimaryKey = False
            colvarIDDordazoN.IsForeignKey = False
            colvarIDDordazoN.IsReadOnly = False
            tbl.Columns.Add(colvarIDDordazoN)

            Dim colvarIDDordazoT As TableSchema.TableColumn = New TableSchema.TableColumn(tbl)
            colvarIDDordazoT.ColumnName = "IDDordazoT"
            colvarIDDordazoT.DataType = DbType.AnsiString
            colvarIDDordazoT.MaxLength = 50
            colvarIDDordazoT.AutoIncrement = False
            colvarIDDordazoT.IsNullable = True
            colvarIDDordazoT.IsPrimaryKey = False
            colvarIDDordazoT.IsForeignKey = False
            colvarIDDordazoT.IsReadOnly = False
            tbl.Columns.Add(colvarIDDordazoT)

            ' The Schema getter reads this stored table, and its Nothing check stops rebuilding
            ' once it is set.
            BaseSchema = tbl
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ProfissaoMISI", tbl)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ProfissaoMISI")> _
    Public Property Pk_ProfissaoMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_ProfissaoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ProfissaoMISI, value)
        End Set
    End Property

    <XmlAttribute("CodProf")> _
    Public Property CodProf() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodProf)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CodProf, value)
        End Set
    End Property

    <XmlAttribute("Profissao")> _
    Public Property Profissao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Profissao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Profissao, value)
        End Set
    End Property

    <XmlAttribute("Classe_Id")> _
    Public Property Classe_Id() As String
        Get
            Return GetColumnValue(Of String)(Columns.Classe_Id)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Classe_Id, value)
        End Set
    End Property

    <XmlAttribute("IDDordazoN")> _
    Public Property IDDordazoN() As Integer
        Get
            ' A NULL in the database reads as 0 here, so a stored 0 cannot be told apart from
            ' NULL. Use IDDordazoNHasValue for that.
            Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazoN)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDDordazoN, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDDordazoNHasValue() As Boolean
        Get
            ' Reports whether the stored value is NULL, which the IDDordazoN getter hides by
            ' returning 0.
            If GetColumnValue(Of Integer?)(Columns.IDDordazoN) Is Nothing Then
                'Check for NULL
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            'See if there's already a value in the class.
            Dim CheckValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDDordazoN)
            ' Setting False writes NULL. Setting True keeps an existing value (7 stays 7) and
            ' fills only a NULL, with 0.
            If value = False Then
                SetColumnValue(Columns.IDDordazoN, Nothing)
            Else
                If value = True And CheckValue Is Nothing Then
                    'The value is true, so we want to see if there is an underlying value
                    'In this case, we'll just set something.
                    SetColumnValue(Columns.IDDordazoN, 0)
                End If
            End If
        End Set
    End Property

    <XmlAttribute("IDDordazoT")> _
    Public Property IDDordazoT() As String
        Get
            Return GetColumnValue(Of String)(Columns.IDDordazoT)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.IDDordazoT, value)
        End Set
    End Property

#End Region

#Region "ForeignKey Properties"

#End Region

#Region "Many To Many Helpers"

#End Region

#Region "ObjectDataSource support"

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varCodProf As String, ByVal varProfissao As String, ByVal varClasse_Id As String, ByVal varIDDordazoN As Integer, ByVal varIDDordazoT As String)
        ' The constructor marks the record new, so Save inserts it and the key is left for the
        ' database.
        Dim item As ProfissaoMISI = New ProfissaoMISI()

        item.CodProf = varCodProf
        item.Profissao = varProfissao
        item.Classe_Id = varClasse_Id
        ' IDDordazoN is an Integer parameter, so this insert always stores a number and never NULL.
        item.IDDordazoN = varIDDordazoN
        item.IDDordazoT = varIDDordazoT

        ' Outside a web request HttpContext.Current is Nothing, so the thread principal's name is
        ' passed to Save instead.
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_ProfissaoMISI As Integer, ByVal varCodProf As String, ByVal varProfissao As String, ByVal varClasse_Id As String, ByVal varIDDordazoN As Integer, ByVal varIDDordazoT As String)
        ' The stored row is not loaded first, so every column is overwritten with the passed
        ' values.
        Dim item As ProfissaoMISI = New ProfissaoMISI()

        item.Pk_ProfissaoMISI = varPk_ProfissaoMISI
        item.CodProf = varCodProf
        item.Profissao = varProfissao
        item.Classe_Id = varClasse_Id
        item.IDDordazoN = varIDDordazoN
        item.IDDordazoT = varIDDordazoT
        ' Clearing IsNew makes Save update the row keyed by varPk_ProfissaoMISI instead of
        ' inserting a new one.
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
    ''' These strings must match the names given in GetTableSchema, e.g. Classe_Id holds
    ''' "Classe_id".
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member; this field meets
        ''' that rule.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_ProfissaoMISI As String = "PK_ProfissaoMISI"
        Public Shared CodProf As String = "CodProf"
        Public Shared Profissao As String = "Profissao"
        Public Shared Classe_Id As String = "Classe_id"
        Public Shared IDDordazoN As String = "IDDordazoN"
        Public Shared IDDordazoT As String = "IDDordazoT"
    End Structure
#End Region
#Region "Shared Column Properties"
    ''' <summary>
    ''' Fetches by position, so index 0 must stay the first column added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_ProfissaoMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodProfColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property ProfissaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Classe_IdColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property IDDordazoNColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property IDDordazoTColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property


#End Region
End Class

End Namespace
