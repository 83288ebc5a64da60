''' <summary>
''' Plain stand-in for the web application's sign-in service (its membership store, which is not
''' rebuilt here). It knows no users: GetUser answers Nothing, and its callers fall back to the
''' names that they keep themselves.
''' </summary>
Public NotInheritable Class GalmelioMembership

    Private Sub New()
    End Sub

    Public Shared Function GetUser(ByVal providerUserKey As Object) As System.Web.Security.MembershipUser
        Return Nothing
    End Function

End Class
