' Maps the dbo.RM_Perfil table onto a SubSonic active record with a matching list type: an
' auto-increment integer key plus a nullable Designacao string of up to 100 characters.
' Constructors set up the shared schema before applying defaults, loading a row or marking the
' record new. The properties read and write columns through the names in the Columns structure.
' The static Insert and Update helpers save a record built from their arguments under the current
' user's name, and PerfilCollection.Filter prunes loaded items in memory against its Equals
' conditions.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Reflection
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the Perfil class.
    ''' </summary>
    <Serializable()> _
    Public Class PerfilCollection
        Inherits ActiveList(Of Perfil, PerfilCollection)

        ''' <summary>
        ''' Goes from the end of the list toward index 0, so removals never shift positions still to
        ''' be checked; an item is dropped at its first failed condition and the same list is
        ''' returned. For example, with Designacao Equals "Admin", an item holding Nothing or
        ''' "Gestor" is removed and one holding "Admin" stays. The match is case-sensitive, so
        ''' "admin" is removed too.
        ''' </summary>
        Public Function Filter() As PerfilCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Perfil = Me(i)
                For Each wt As Where In Me.wheres
                    ' Starts False, so an item is removed only when an Equals condition fails on a
                    ' readable property.
                    Dim shouldRemove As Boolean = False
                    Dim val As Object
                    ' ColumnName is matched to a property name ignoring case (PK_Perfil finds
                    ' Pk_Perfil).
                    Dim pi = item.GetType().GetProperty(wt.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        val = pi.GetValue(item, Nothing)
                        Select Case wt.Comparison
                            Case Comparison.Equals
                                ' The value may be Nothing, as Designacao is nullable. Other
                                ' comparisons and unreadable properties keep the item.
                                If Not Object.Equals(val, wt.ParameterValue) Then shouldRemove = True
                        End Select
                    End If
                    If shouldRemove Then
                        Me.Remove(item)
                        ' Stops checking further conditions for an item that has already been
                        ' removed.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

    End Class
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the RM_Perfil table.
    ''' </summary>
    <Serializable()> _
    Public Class Perfil
        Inherits ActiveRecord(Of Perfil)

        ''' <summary>
        ''' Creates an unsaved record: the schema is registered first, then SetDefaults fills
        ''' defaults and MarkNew flags the record for insertion.
        ''' </summary>
        Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.MarkNew()
        End Sub

        ''' <summary>
        ''' A True argument applies ForceDefaults in place of SetDefaults; False applies no defaults
        ''' at all.
        ''' </summary>
        Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then Me.ForceDefaults()
            Me.MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            Me.SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads the row with primary key keyID and, unlike the parameterless constructor, leaves
        ''' the record unmarked as new.
        ''' </summary>
        Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' columnName is a database column name, such as PK_Perfil from the Columns structure, not
        ''' the property spelling.
        ''' </summary>
        Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            Me.InitSetDefaults()
            Me.LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema lazily, so shared members work before any Perfil has been
                ' constructed.
                If BaseSchema Is Nothing Then SetSQLProps()
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' The IsSchemaInitialized guard builds the description once; registering it with the
            ' SubSonicProvider provider under RM_Perfil lets later queries resolve the table.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tableSchema As New TableSchema.Table("RM_Perfil", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tableSchema.Columns = New TableSchema.TableColumnCollection()
                tableSchema.SchemaName = "dbo"
                'columns
                Dim colvarPk_Perfil As New TableSchema.TableColumn(tableSchema)
                colvarPk_Perfil.ColumnName = "PK_Perfil"
                colvarPk_Perfil.DataType = DbType.Int32
                colvarPk_Perfil.MaxLength = 0
                colvarPk_Perfil.AutoIncrement = True
                colvarPk_Perfil.IsNullable = False
                colvarPk_Perfil.IsPrimaryKey = True
                colvarPk_Perfil.IsForeignKey = False
                colvarPk_Perfil.IsReadOnly = False
                tableSchema.Columns.Add(colvarPk_Perfil)

                Dim colvarDesignacao As New TableSchema.TableColumn(tableSchema)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                colvarDesignacao.MaxLength = 100
                colvarDesignacao.AutoIncrement = False
                colvarDesignacao.IsNullable = True
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False
                tableSchema.Columns.Add(colvarDesignacao)

                BaseSchema = tableSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("RM_Perfil", tableSchema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new query over RM_Perfil, building the schema first if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region "columns as properties"
        ''' <summary>
        ''' Auto-increment key: Insert leaves it for the database to fill, while Update sets it to
        ''' choose the row to overwrite.
        ''' </summary>
        <XmlAttribute("Pk_Perfil")> _
        Public Property Pk_Perfil() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Perfil)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Perfil, value)
            End Set
        End Property

        ''' <summary>
        ''' May return Nothing, since the column is nullable.
        ''' </summary>
        <XmlAttribute("Designacao")> _
        Public Property Designacao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Designacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Designacao, value)
            End Set
        End Property

#End Region


#Region "Typed Columns"


#End Region
#Region "Schema Access"

        ''' <summary>
        ''' Insert an item
        ''' </summary>
        Public Shared Sub Insert(ByVal varDesignacao As String)
            ' The parameterless constructor marks the item new, so Save inserts a row and the
            ' database assigns PK_Perfil.
            Dim item As New Perfil()

            item.Designacao = varDesignacao

            ' Without a web request the user name for Save comes from the thread's principal.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Update an item
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_Perfil As Integer, ByVal varDesignacao As String)
            ' Builds the item without loading it, so Designacao is overwritten even when the
            ' argument is Nothing. Setting IsNew to False makes Save treat it as the existing row
            ' with key varPk_Perfil.
            Dim item As New Perfil()

            item.Pk_Perfil = varPk_Perfil

            item.Designacao = varDesignacao

            item.IsNew = False

            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region


#Region "Columns Struct"
        ''' <summary>
        ''' Index 0 is the key and index 1 is Designacao, matching the order of the Add calls in
        ''' GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_PerfilColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        ''' <summary>
        ''' Database column names for the accessors; the field x exists because a Visual Basic
        ''' structure needs at least one instance member.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            Public Shared Pk_Perfil As String = "PK_Perfil"
            Public Shared Designacao As String = "Designacao"
        End Structure

#End Region

    End Class

End Namespace
