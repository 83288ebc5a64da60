' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The repository behind the project's DB classes (one per database), and SubSonic's own DB class
' for the default provider: each hands out fluent queries bound to its provider.

Namespace Global.SubSonic

    Public Interface ISubSonicRepository
        Function SelectAllColumnsFrom(Of T As {RecordBase(Of T), New})() As [Select]
        Function [Select]() As [Select]
        Function [Select](ParamArray columns As String()) As [Select]
        Function [Select](ParamArray aggregates As Aggregate()) As [Select]
        Function Update(Of T As {RecordBase(Of T), New})() As Update
        Function Insert() As Insert
        Function Delete() As Delete
        Function Query() As InlineQuery
    End Interface

    Public Class SubSonicRepository
        Implements ISubSonicRepository

        Private ReadOnly _provider As DataProvider

        Public Sub New(provider As DataProvider)
            _provider = provider
        End Sub

        Public Function SelectAllColumnsFrom(Of T As {RecordBase(Of T), New})() As [Select] Implements ISubSonicRepository.SelectAllColumnsFrom
            Dim s As New [Select](_provider)
            s.From(Of T)()
            Return s
        End Function

        Public Function [Select]() As [Select] Implements ISubSonicRepository.Select
            Return New [Select](_provider)
        End Function

        Public Function [Select](ParamArray columns As String()) As [Select] Implements ISubSonicRepository.Select
            Return New [Select](_provider, columns)
        End Function

        Public Function [Select](ParamArray aggregates As Aggregate()) As [Select] Implements ISubSonicRepository.Select
            Return New [Select](_provider, aggregates)
        End Function

        Public Function Update(Of T As {RecordBase(Of T), New})() As Update Implements ISubSonicRepository.Update
            Return New Update(RecordBase(Of T).TableSchemaOfT)
        End Function

        Public Function Insert() As Insert Implements ISubSonicRepository.Insert
            Return New Insert(_provider)
        End Function

        Public Function Delete() As Delete Implements ISubSonicRepository.Delete
            Return New Delete(_provider)
        End Function

        Public Function Query() As InlineQuery Implements ISubSonicRepository.Query
            Return New InlineQuery(_provider)
        End Function
    End Class

    ''' <summary>Fluent queries on the default provider.</summary>
    Public Class DB
        Private Sub New()
        End Sub

        ''' <summary>
        ''' This DB has only these two Select overloads, both on DataService.Provider; SubSonic's
        ''' own DB class also offers Update, Insert, Delete and Query.
        ''' </summary>
        Public Shared Function [Select](ParamArray columns As String()) As [Select]
            Return New SubSonicRepository(DataService.Provider).Select(columns)
        End Function

        Public Shared Function [Select](ParamArray aggregates As Aggregate()) As [Select]
            Return New SubSonicRepository(DataService.Provider).Select(aggregates)
        End Function
    End Class

End Namespace
