' Maps the dbo.D_ClasseProfissaoMISI table to a SubSonic active record, and no list type is
' declared alongside it. The table has an auto-increment key and three nullable ANSI text columns.
' Each constructor first runs GetTableSchema, which builds the column definitions once into
' BaseSchema and registers them with the SubSonicProvider, and then applies defaults or loads a
' row. String properties read and write by the names in Columns, while the typed column accessors
' index the schema by the Add order. The shared Insert and Update helpers copy their arguments
' into a record and save it under the current user's name.
Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the D_ClasseProfissaoMISI table.
''' </summary>
<Serializable()> _
Public Class ClasseProfissaoMISI
    Inherits ActiveRecord(Of ClasseProfissaoMISI)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds the schema first, then applies defaults, then calls MarkNew so the record is inserted
    ''' by Save.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' With False no defaults step runs at all; with True, ForceDefaults is used instead of
    ''' SetDefaults.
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
    ''' Loads by primary key; this constructor does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any named column instead of the key, for example Columns.CodClasseProf with a code
    ''' value.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Called first by every constructor; the guard inside GetTableSchema keeps the build to a
    ''' single run.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor  "

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema on demand for shared members that may run before any instance
            ' exists.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' Only the first call builds and registers the table definition.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tbl As New TableSchema.Table("D_ClasseProfissaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tbl.Columns = New TableSchema.TableColumnCollection()
            tbl.SchemaName = "dbo"
            'columns

            Dim colvarPkClasseProfissaoMISI As New TableSchema.TableColumn(tbl)
            ' This is column 0 for the typed accessors, and the order of the Add calls below fixes
            ' positions 1 to 3 as CodClasseProf, Classe_Profissao and IDDordazo.
            colvarPkClasseProfissaoMISI.ColumnName = "PK_ClasseProfissaoMISI"
            colvarPkClasseProfissaoMISI.DataType = DbType.Int32
            colvarPkClasseProfissaoMISI.MaxLength = 0
            colvarPkClasseProfissaoMISI.AutoIncrement = True
            colvarPkClasseProfissaoMISI.IsNullable = False
            colvarPkClasseProfissaoMISI.IsPrimaryKey = True
            colvarPkClasseProfissaoMISI.IsForeignKey = False
            colvarPkClasseProfissaoMISI.IsReadOnly = False
            tbl.Columns.Add(colvarPkClasseProfissaoMISI)

            Dim colvarCodClasseProf As New TableSchema.TableColumn(tbl)
            colvarCodClasseProf.ColumnName = "CodClasseProf"
            ' CodClasseProf is stored as non-Unicode text, as are the two columns after it.
            colvarCodClasseProf.DataType = DbType.AnsiString
            colvarCodClasseProf.MaxLength = 50
            colvarCodClasseProf.AutoIncrement = False
            colvarCodClasseProf.IsNullable = True
            colvarCodClasseProf.IsPrimaryKey = False
            colvarCodClasseProf.IsForeignKey = False
            colvarCodClasseProf.IsReadOnly = False
            tbl.Columns.Add(colvarCodClasseProf)

            Dim colvarClasse_Profissao As New TableSchema.TableColumn(tbl)
            colvarClasse_Profissao.ColumnName = "Classe_Profissao"
            colvarClasse_Profissao.DataType = DbType.AnsiString
            colvarClasse_Profissao.MaxLength = 255
            colvarClasse_Profissao.AutoIncrement = False
            colvarClasse_Profissao.IsNullable = True
            colvarClasse_Profissao.IsPrimaryKey = False
            colvarClasse_Profissao.IsForeignKey = False
            colvarClasse_Profissao.IsReadOnly = False
            tbl.Columns.Add(colvarClasse_Profissao)

            Dim colvarIDDordazo As New TableSchema.TableColumn(tbl)
            colvarIDDordazo.ColumnName = "IDDordazo"
            ' IDDordazo is a text column, not an integer, so a value such as "12" must be passed
            ' as a string when loading by this column.
            colvarIDDordazo.DataType = DbType.AnsiString
            colvarIDDordazo.MaxLength = 50
            colvarIDDordazo.AutoIncrement = False
            colvarIDDordazo.IsNullable = True
            colvarIDDordazo.IsPrimaryKey = False
            colvarIDDordazo.IsForeignKey = False
            colvarIDDordazo.IsReadOnly = False
            tbl.Columns.Add(colvarIDDordazo)

            ' BaseSchema is set before provider registration so that Schema returns the completed
            ' table afterwards.
            BaseSchema = tbl
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_ClasseProfissaoMISI", tbl)
        End If

    End Sub

    Public Shared Function CreateQuery() As Query
        ' Returns a fresh Query on each call, built from the shared schema.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ClasseProfissaoMISI")> _
    Public Property Pk_ClasseProfissaoMISI() As Integer
        Get
            ' Properties access values by column name through Columns, so they are independent of
            ' the column positions used by the typed accessors.
            Return GetColumnValue(Of Integer)(Columns.Pk_ClasseProfissaoMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ClasseProfissaoMISI, value)
        End Set
    End Property

    <XmlAttribute("CodClasseProf")> _
    Public Property CodClasseProf() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodClasseProf)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CodClasseProf, value)
        End Set
    End Property

    <XmlAttribute("Classe_Profissao")> _
    Public Property Classe_Profissao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Classe_Profissao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Classe_Profissao, value)
        End Set
    End Property

    <XmlAttribute("IDDordazo")> _
    Public Property IDDordazo() As String
        Get
            Return GetColumnValue(Of String)(Columns.IDDordazo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.IDDordazo, value)
        End Set
    End Property

#End Region


    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varCodClasseProf As String, ByVal varClasse_Profissao As String, ByVal varIDDordazo As String)
        ' The key is left unset for the database to generate. All three text columns are nullable.
        ' CodClasseProf and IDDordazo hold up to 50 characters and Classe_Profissao up to 255.
        Dim item As New ClasseProfissaoMISI()

        item.CodClasseProf = varCodClasseProf

        item.Classe_Profissao = varClasse_Profissao

        item.IDDordazo = varIDDordazo

        ' The user name passed to Save comes from the web request's user when an HttpContext
        ' exists, otherwise from the thread's current principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_ClasseProfissaoMISI As Integer, ByVal varCodClasseProf As String, ByVal varClasse_Profissao As String, ByVal varIDDordazo As String)
        ' The record is built from the arguments without a prior load, so every text column is set
        ' from them and the caller must pass the current value for any column it does not mean to
        ' change.
        Dim item As New ClasseProfissaoMISI()

        item.Pk_ClasseProfissaoMISI = varPk_ClasseProfissaoMISI

        item.CodClasseProf = varCodClasseProf

        item.Classe_Profissao = varClasse_Profissao

        item.IDDordazo = varIDDordazo

        ' Clearing IsNew makes Save treat this as the existing row with key
        ' varPk_ClasseProfissaoMISI instead of inserting it.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_ClasseProfissaoMISIColumn() As TableSchema.TableColumn
        Get
            ' Returns column definitions by position; the positions follow the Add order in
            ' GetTableSchema, from 0 for the key through 3 for IDDordazo.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodClasseProfColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Classe_ProfissaoColumn() As TableSchema.TableColumn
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

#Region "Columns Struct"

    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure needs at least one instance member; x fills that role while the
        ''' names are Shared.
        ''' </summary>
        Dim x As Integer

        ''' <summary>
        ''' The key's column name is spelled PK_ in the database and Pk_ on the property.
        ''' </summary>
        Public Shared Pk_ClasseProfissaoMISI As String = "PK_ClasseProfissaoMISI"
        Public Shared CodClasseProf As String = "CodClasseProf"
        Public Shared Classe_Profissao As String = "Classe_Profissao"
        Public Shared IDDordazo As String = "IDDordazo"

    End Structure

#End Region

End Class
End Namespace
