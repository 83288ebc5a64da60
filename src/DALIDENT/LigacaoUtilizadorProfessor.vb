' Maps the dbo table D_LigacaoUtilizadorProfessor, read through the SubSonicProviderIdentificacao
' provider, onto a SubSonic ActiveRecord with three Int32 columns: an auto-increment primary key
' and two non-null link values. Every constructor first builds the table schema, once per process,
' and registers it with the provider. Only after that does it apply defaults or load a row. The
' shared Insert and Update helpers build a record and save it under the current user's name. A
' LoginDoAluno collection adds an in-memory Filter that works off the where clauses held by the
' list.
Option Explicit On


Imports System
Imports System.Data
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Xml.Serialization


Namespace DALIDENT
#Region "Table Struct"
''' <summary>
''' Each instance stands for one row. Its values are read and written through GetColumnValue and
''' SetColumnValue, keyed by the database names in Columns.
''' </summary>
<Serializable()> _
Public Class LigacaoUtilizadorProfessor
      Inherits ActiveRecord(Of LigacaoUtilizadorProfessor)
#Region ".ctors and Default Settings"
    ''' <summary>
    ''' Applies the defaults from SetDefaults and marks the record new, so Save performs an insert.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        Me.InitSetDefaults()
        MarkNew()
    End Sub
    ''' <summary>
    ''' When useDatabaseDefaults is False, neither ForceDefaults nor SetDefaults runs, so the
    ''' columns start without any defaults.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub
    ''' <summary>
    ''' The schema has to exist before LoadByKey, because loading relies on the column metadata to
    ''' find the primary key.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    ''' <summary>
    ''' columnName is the database column name, so it matches the values in Columns (for example
    ''' "FK_Utilizador"), not the property names.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
#End Region
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Every constructor calls this. After the first call it costs little, because GetTableSchema
    ''' checks IsSchemaInitialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    ''' <summary>
    ''' Builds the schema on first access, so shared members such as the typed column properties
    ''' work before any instance exists.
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
    ''' The order in which columns are added matters, because the typed column properties below read
    ''' them by index 0, 1 and 2.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_LigacaoUtilizadorProfessor", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPkLigacaoUtilizadorProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkLigacaoUtilizadorProfessor.ColumnName = "PK_LigacaoUtilizadorProfessor"
            colvarPkLigacaoUtilizadorProfessor.DataType = DbType.Int32
            colvarPkLigacaoUtilizadorProfessor.MaxLength = 0
            ' The database generates this key, so Insert never sets it.
            colvarPkLigacaoUtilizadorProfessor.AutoIncrement = True
            colvarPkLigacaoUtilizadorProfessor.IsNullable = False
            colvarPkLigacaoUtilizadorProfessor.IsPrimaryKey = True
            colvarPkLigacaoUtilizadorProfessor.IsForeignKey = False
            colvarPkLigacaoUtilizadorProfessor.IsReadOnly = False
            schema.Columns.Add(colvarPkLigacaoUtilizadorProfessor)

            Dim colvarFkUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkUtilizador.ColumnName = "FK_Utilizador"
            colvarFkUtilizador.DataType = DbType.Int32
            colvarFkUtilizador.MaxLength = 0
            colvarFkUtilizador.AutoIncrement = False
            colvarFkUtilizador.IsNullable = False
            colvarFkUtilizador.IsPrimaryKey = False
            ' The link columns are not flagged as foreign keys, so the schema carries no relation
            ' metadata for them.
            colvarFkUtilizador.IsForeignKey = False
            colvarFkUtilizador.IsReadOnly = False
            schema.Columns.Add(colvarFkUtilizador)

            Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkProfessor.ColumnName = "FK_Professor"
            colvarFkProfessor.DataType = DbType.Int32
            colvarFkProfessor.MaxLength = 0
            colvarFkProfessor.AutoIncrement = False
            colvarFkProfessor.IsNullable = False
            colvarFkProfessor.IsPrimaryKey = False
            colvarFkProfessor.IsForeignKey = False
            colvarFkProfessor.IsReadOnly = False
            schema.Columns.Add(colvarFkProfessor)

            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_LigacaoUtilizadorProfessor", schema)
        End If
    End Sub
    ''' <summary>
    ''' Reading Schema here builds the schema if it does not exist yet, so a query can be created
    ''' without first making an instance.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region
#Region "Props"
    ''' <summary>
    ''' XmlAttribute makes each column serialize as an attribute of the record's element.
    ''' </summary>
    <XmlAttribute("Pk_LigacaoUtilizadorProfessor")> _
    Public Property Pk_LigacaoUtilizadorProfessor() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_LigacaoUtilizadorProfessor)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_LigacaoUtilizadorProfessor, value)
        End Set
    End Property
    <XmlAttribute("Fk_Utilizador")> _
    Public Property Fk_Utilizador() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_Utilizador)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Utilizador, value)
        End Set
    End Property
    <XmlAttribute("Fk_Professor")> _
    Public Property Fk_Professor() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_Professor)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Professor, value)
        End Set
    End Property
#End Region
#Region "Inserts"
    ''' <summary>
    ''' The primary key is left unset because it is auto-increment. The audit name comes from the
    ''' web request's user when an HttpContext exists, and from the thread principal otherwise.
    ''' </summary>
    Public Shared Sub Insert(varFk_Utilizador As Integer, varFk_Professor As Integer)
        Dim item As New LigacaoUtilizadorProfessor()
        item.Fk_Utilizador = varFk_Utilizador
        item.Fk_Professor = varFk_Professor
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
#Region "Updates"
    ''' <summary>
    ''' Setting IsNew to False makes Save issue an update for the given key without loading the row
    ''' first. Both link columns are overwritten with the values passed in.
    ''' </summary>
    Public Shared Sub Update(varPk_LigacaoUtilizadorProfessor As Integer, varFk_Utilizador As Integer, varFk_Professor As Integer)
        Dim item As New LigacaoUtilizadorProfessor()
        item.Pk_LigacaoUtilizadorProfessor = varPk_LigacaoUtilizadorProfessor
        item.Fk_Utilizador = varFk_Utilizador
        item.Fk_Professor = varFk_Professor
        item.IsNew = False
        If HttpContext.Current IsNot Nothing Then
            item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
#End Region
#Region "Typed Columns"
    ''' <summary>
    ''' These indexes follow the order used in GetTableSchema, where the key is 0, FK_Utilizador is
    ''' 1 and FK_Professor is 2.
    ''' </summary>
    Public Shared ReadOnly Property Pk_LigacaoUtilizadorProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    ''' <summary>
    ''' The shared strings are the database column names that the property accessors and LoadByParam
    ''' use. For example, Columns.Fk_Professor holds "FK_Professor".
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        Public Shared Pk_LigacaoUtilizadorProfessor As String = "PK_LigacaoUtilizadorProfessor"
        Public Shared Fk_Utilizador As String = "FK_Utilizador"
        Public Shared Fk_Professor As String = "FK_Professor"
    End Structure
#End Region
End Class
#End Region
#Region "Collection Class"


''' <summary>
''' LoginDoAlunoCollection class.
''' </summary>
<Serializable()> _
Public Class LoginDoAlunoCollection
    Inherits ActiveList(Of LoginDoAluno, LoginDoAlunoCollection)
    ''' <summary>
    ''' Follows the same rules as LigacaoUtilizadorProfessorCollection.Filter. It works in memory,
    ''' keeps only items that pass every Equals clause, matches property names ignoring case, and
    ''' changes the list in place.
    ''' </summary>
    Public Function Filter() As LoginDoAlunoCollection
        ' The loop walks backwards so that removing an item does not shift the items still to be
        ' checked. With three items, removing index 2 leaves indexes 0 and 1 where they were.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As LoginDoAluno = Me(i)
            For Each whereClause As [Where] In wheres
                Dim remove = False
                ' IgnoreCase lets a clause named "fk_utilizador" find the property Fk_Utilizador.
                Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p.CanRead Then
                    Dim val As Object = p.GetValue(item, Nothing)
                    ' Only Equals can mark an item for removal. A clause with any other comparison
                    ' leaves remove False, so the item is kept.
                    Select Case whereClause.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(whereClause.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                ' Once the item is removed, the remaining clauses are skipped, so the same item is
                ' never removed twice.
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' The same list is returned after being changed in place, which allows calls to be
        ' chained.
        Return Me
    End Function
End Class
#End Region
End Namespace
