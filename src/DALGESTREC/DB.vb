' Gives access to the SubSonic provider named SubSonicProviderGestRec. Table names are kept as
' shared strings, and table schemas are fetched on demand. A static DB class hands out query
' builders for select, update, insert, delete and inline queries. Every DB method goes through
' Repository, which returns an injected repository when one is set and otherwise builds a
' SubSonicRepository over the shared provider.
Imports System
Imports SubSonic

Namespace DALGESTREC
Public Structure Tables
    Public x As Integer
    ''' <summary>
    ''' These names repeat the literals passed to GetSchema in Schema, so renaming a table means
    ''' changing both places.
    ''' </summary>
    Public Shared Pessoal As String = "Pessoal"

    Public Shared UtilVencimento As String = "UtilVencimentos"

End Structure

Public Class Schema

    Public Shared ReadOnly Property Pessoal() As TableSchema.Table
        Get
            ' The schema is requested on every property read and is not cached in this class.
            Return SubSonic.DataService.GetSchema("Pessoal", "SubSonicProviderGestRec")
        End Get
    End Property

    Public Shared ReadOnly Property UtilVencimento() As TableSchema.Table
        Get
            Return SubSonic.DataService.GetSchema("UtilVencimentos", "SubSonicProviderGestRec")
        End Get
    End Property

End Class

Public Class DB

    Private Shared _repository As ISubSonicRepository
    ''' <summary>
    ''' The provider is resolved once, when DB's shared fields are initialized, and every repository
    ''' built by Repository uses it.
    ''' </summary>
    Public Shared _provider As DataProvider = SubSonic.DataService.Providers("SubSonicProviderGestRec")

    ''' <summary>
    ''' The private constructor means DB is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Property Repository() As ISubSonicRepository
        Get
            ' With no repository set, each read builds a new SubSonicRepository, so successive DB
            ' calls do not share one instance. Assigning Repository, for example to a test double,
            ' makes every DB method use that instance instead.
            Return If((_repository Is Nothing), New SubSonicRepository(_provider), _repository)
        End Get
        Set(ByVal value As ISubSonicRepository)
            _repository = value
        End Set
    End Property

    Public Shared Function SelectAllColumnsFrom(Of T As {New, RecordBase(Of T)})() As [Select]
        Return Repository.SelectAllColumnsFrom(Of T)()
    End Function

    Public Shared Function [Select]() As [Select]
        Return Repository.Select()
    End Function

    Public Shared Function [Select](ByVal ParamArray columns() As String) As [Select]
        Return Repository.Select(columns)
    End Function

    Public Shared Function [Select](ByVal ParamArray aggregates() As Aggregate) As [Select]
        Return Repository.Select(aggregates)
    End Function

    Public Shared Function Update(Of T As {New, RecordBase(Of T)})() As Update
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
