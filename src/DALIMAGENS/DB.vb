Imports SubSonic

Namespace DALIMAGENS

''' <summary>
''' Query entry of the images database (provider SubSonicProviderImagens), as DAL.DB is for the main one.
''' </summary>
Public Class DB

    Public Shared _provider As DataProvider = SubSonic.DataService.Providers("SubSonicProviderImagens")

    Private Sub New()
    End Sub

    Public Shared Function [Select]() As [Select]
        Return New SubSonicRepository(_provider).Select()
    End Function

    Public Shared Function [Select](ByVal ParamArray columns() As String) As [Select]
        Return New SubSonicRepository(_provider).Select(columns)
    End Function

End Class
End Namespace
