' Provides static SubSonic access to the "SubSonicProviderMiretec" provider, including table-name
' constants, schema lookups for three tables, and a collection that filters Ident records in
' memory. Callers get query builders (Select, Update, Insert, Delete, inline query) from DB, which
' hands each request to Repository. Repository uses an assigned instance if there is one, or else
' builds one around the shared provider. IdentCollection prunes its own loaded items against its
' where clauses after they are fetched.
Imports SubSonic

Namespace DALMiretec
#Region "Tables Struct"
''' <summary>
''' Each shared string is the database table name that the matching Schema property looks up, so
''' Ident_Vacina maps to "Ident_Vacinas" rather than its own name.
''' </summary>
Public Structure Tables
    Public x As Integer
    Public Shared Ident As String = "IDENT"
    Public Shared Ident_Boletim As String = "Ident_Boletim"
    Public Shared Ident_Vacina As String = "Ident_Vacinas"
End Structure
#End Region
#Region "Schema Access"
''' <summary>
''' Hold a collection of Schema objects
''' </summary>
Public Class Schema

        ''' <summary>
        ''' Each read calls DataService.GetSchema with the table name and provider name, rather than
        ''' returning a value kept in this class.
        ''' </summary>
        Public Shared ReadOnly Property Ident() As TableSchema.Table
            Get
                Return DataService.GetSchema("IDENT", "SubSonicProviderMiretec")
            End Get
        End Property
        Public Shared ReadOnly Property Ident_Boletim() As TableSchema.Table
            Get
                Return DataService.GetSchema("Ident_Boletim", "SubSonicProviderMiretec")
            End Get
        End Property
        Public Shared ReadOnly Property Ident_Vacina() As TableSchema.Table
            Get
                Return DataService.GetSchema("Ident_Vacinas", "SubSonicProviderMiretec")
            End Get
        End Property

    End Class

#End Region

    Public Class DB
    ''' <summary>
    ''' Resolved by name once, when DB's shared fields are first initialized, and used by every
    ''' fallback repository.
    ''' </summary>
    Public Shared _provider As DataProvider = DataService.Providers("SubSonicProviderMiretec")
    Private Shared _repository As ISubSonicRepository
''' <summary>
''' Private so DB is used only through its shared members.
''' </summary>
Private Sub New()

    End Sub

    ''' <summary>
    ''' Gets or sets the repository.
    ''' </summary>
    Public Shared Property Repository() As ISubSonicRepository
        Get
            ' When nothing has been assigned, each read builds a new SubSonicRepository over
            ' _provider without storing it, so successive calls get separate instances until a
            ' value is set.
            If _repository Is Nothing Then
                Return New SubSonicRepository(_provider)
            End If
            Return _repository
        End Get
        Set(value As ISubSonicRepository)
            _repository = value
        End Set
    End Property
#Region "SubSonic select query wrappers"
    ''' <summary>
    ''' Selects all columns from.
    ''' </summary>
    ''' <typeparam name="T">The type.</typeparam>
    ''' <returns></returns>
    Public Shared Function SelectAllColumnsFrom(Of T As {New, RecordBase(Of T)})() As [Select]
        ' Every wrapper below forwards to Repository, so assigning Repository redirects all of
        ' them at once.
        Return Repository.SelectAllColumnsFrom(Of T)()
    End Function
    ''' <summary>
    ''' Constructs a Select.
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function [Select]() As SubSonic.Select
        Return Repository.Select()
    End Function
    ''' <summary>
    ''' Constructs a Select with columns.
    ''' </summary>
    ''' <param name="columns">The columns.</param>
    ''' <returns></returns>
    Public Shared Function [Select](ParamArray columns As String()) As SubSonic.Select
        Return Repository.Select(columns)
    End Function
    ''' <summary>
    ''' Constructs a Select with aggregates.
    ''' </summary>
    ''' <param name="aggregates">The aggregates.</param>
    ''' <returns></returns>
    Public Shared Function [Select](ParamArray aggregates As Aggregate()) As SubSonic.Select
        Return Repository.Select(aggregates)
    End Function

    ''' <summary>
    ''' UPDATE
    ''' </summary>
    ''' <typeparam name="T">The type.</typeparam>
    ''' <returns></returns>
    Public Shared Function Update(Of T As {New, RecordBase(Of T)})() As SubSonic.Update

        Return Repository.Update(Of T)()

    End Function

    ''' <summary>
    ''' INSERT
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Insert() As SubSonic.Insert
        Return Repository.Insert()
    End Function

    ''' <summary>
    ''' DELETE
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Delete() As SubSonic.Delete
        Return Repository.Delete()
    End Function

    ''' <summary>
    ''' Constructs a new query.
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Query() As InlineQuery
        Return Repository.Query()
    End Function

#End Region
    End Class
    ''' <summary>
    ''' Marked serializable so loaded record lists can be serialized together with their items.
    ''' </summary>
    <Serializable>
    Public Class IdentCollection
        Inherits ActiveList(Of Ident, IdentCollection)
        Public Sub New()
        End Sub


        Public Function Filter() As IdentCollection
            ' Walks from the last index down so removing item i never shifts the indices still to
            ' be visited; with Count 3 it checks 2, 1 and then 0.
            For i As Integer = Count - 1 To 0 Step -1
                Dim item As Ident = Me(i)
                For Each whereClause In Me.wheres
                    Dim remove As Boolean = False
                    ' The column name is matched to a public instance property without regard to
                    ' case.
                    Dim propinfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If propinfo.CanRead Then
                        Dim val As Object = propinfo.GetValue(item, Nothing)

                        ' Only Equals clauses can remove an item, and any other comparison leaves
                        ' it in place.
                        Select Case whereClause.Comparison
                            Case SubSonic.Comparison.Equals
                                If Not [Object].Equals(val, whereClause.ParameterValue) Then
                                    remove = True
                                End If

                                Exit Select
                          
                            Case Else
                                Exit Select
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' Once removed, the item's remaining clauses are skipped.
                        Exit For
                    End If
                Next
            Next
            ' The same collection is returned after being pruned in place, not a filtered copy.
            Return Me
        End Function
    End Class
End Namespace
