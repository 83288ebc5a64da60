' STAND-IN for the site's role service (the role provider that the web host registers in its
' web.config). It is not a role service: it keeps the roles given through it, in memory for the run,
' and knows no other. A host, such as the test host, hands it to System.Web.Security.Roles.
Imports System.Web.Security

Public Class StandInRoleProvider
    Inherits RoleProvider

    ' The roles given, by login.
    Private ReadOnly RolesByLogin As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)

    Public Overrides Sub AddUsersToRoles(usernames As String(), roleNames As String())
        SyncLock RolesByLogin
            For Each login In usernames
                If Not RolesByLogin.ContainsKey(login) Then RolesByLogin(login) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                RolesByLogin(login).UnionWith(roleNames)
            Next
        End SyncLock
    End Sub

    Public Overrides Function IsUserInRole(username As String, roleName As String) As Boolean
        SyncLock RolesByLogin
            Return RolesByLogin.ContainsKey(username) AndAlso RolesByLogin(username).Contains(roleName)
        End SyncLock
    End Function

    ' Nothing in the library asks the role service for more.
    Public Overrides Property ApplicationName As String

    Public Overrides Function GetRolesForUser(username As String) As String()
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub CreateRole(roleName As String)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Function DeleteRole(roleName As String, throwOnPopulatedRole As Boolean) As Boolean
        Throw New NotSupportedException()
    End Function

    Public Overrides Function RoleExists(roleName As String) As Boolean
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub RemoveUsersFromRoles(usernames As String(), roleNames As String())
        Throw New NotSupportedException()
    End Sub

    Public Overrides Function GetUsersInRole(roleName As String) As String()
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllRoles() As String()
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindUsersInRole(roleName As String, usernameToMatch As String) As String()
        Throw New NotSupportedException()
    End Function

End Class
