' Gives static access to SubSonic's fluent Select, Update, Insert, Delete and inline-query
' builders. Each call is forwarded to the Repository property, which wraps the SubSonicProvider
' unless a replacement has been assigned.
Imports SubSonic

Namespace DAL

Public Class DB

    ''' <summary>
    ''' Looked up once, when DB is first used.
    ''' </summary>
    Public Shared _provider As DataProvider = DataService.Providers("SubSonicProvider")
    Private Shared _repository As ISubSonicRepository

    ''' <summary>
    ''' The private constructor means DB is only used through its shared members.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Shared Property Repository() As ISubSonicRepository
        Get
            ' With nothing assigned, each call builds a new SubSonicRepository on _provider, and
            ' the new repository is not stored.
            If _repository Is Nothing Then
                Return New SubSonicRepository(_provider)
            Else
                Return _repository
            End If

        End Get
        Set(ByVal value As ISubSonicRepository)
            ' Shared by all callers; assigning Nothing returns to the default repository.
            _repository = value
        End Set
    End Property

    Public Shared Function SelectAllColumnsFrom(Of T As {New, RecordBase(Of T)})(
     ) As [Select]

        ' T must be a RecordBase with a parameterless constructor, such as AccoesFormacaoMISI.
        Return Repository.SelectAllColumnsFrom(Of T)()
    End Function

    Public Shared Function [Select]() As [Select]

        Return Repository.Select()
    End Function

    Public Shared Function [Select](
        ByVal ParamArray columns As String()) As [Select]

        Return Repository.Select(columns)
    End Function

    Public Shared Function [Select](
        ByVal ParamArray aggregates As Aggregate()) As [Select]

        Return Repository.Select(aggregates)
    End Function

    Public Shared Function Update(Of T As {New, RecordBase(Of T)})(
     ) As Update
        Return Repository.Update(Of T)()
    End Function

    Public Shared Function Insert() As Insert

        Return Repository.Insert()
    End Function

    Public Shared Function Delete() As Delete

        Return Repository.Delete()
    End Function

    Public Shared Function Query() As InlineQuery

        Return Repository.Query()
    End Function


End Class


End Namespace
