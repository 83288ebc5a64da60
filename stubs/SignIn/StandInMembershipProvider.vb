' STAND-IN for the site's sign-in service (the membership provider that the web host registers in its
' web.config). It is not a sign-in service: it keeps the logins made through it, in memory for the run,
' and knows no other; it checks no password. A host, such as the test host, hands it to
' System.Web.Security.Membership.
Imports System.Web.Security

Public Class StandInMembershipProvider
    Inherits MembershipProvider

    ' The logins made through it, in order of creation: each one's key is its place (1, 2, ...).
    Private ReadOnly Logins As New List(Of MembershipUser)

    Public Overrides Function GetUser(username As String, userIsOnline As Boolean) As MembershipUser
        SyncLock Logins
            Return Logins.Find(Function(l) String.Equals(l.UserName, username, StringComparison.OrdinalIgnoreCase))
        End SyncLock
    End Function

    Public Overrides Function GetUser(providerUserKey As Object, userIsOnline As Boolean) As MembershipUser
        SyncLock Logins
            Return Logins.Find(Function(l) Equals(l.ProviderUserKey, providerUserKey))
        End SyncLock
    End Function

    ''' <summary>
    ''' Unlike SqlMembershipProvider, the password and answer are neither stored nor checked, and
    ''' the providerUserKey argument is ignored: a login's key is its place in the list, so the
    ''' third login created gets key 3.
    ''' </summary>
    Public Overrides Function CreateUser(username As String, password As String, email As String, passwordQuestion As String, passwordAnswer As String, isApproved As Boolean, providerUserKey As Object, ByRef status As MembershipCreateStatus) As MembershipUser
        SyncLock Logins
            If GetUser(username, False) IsNot Nothing Then
                status = MembershipCreateStatus.DuplicateUserName
                Return Nothing
            End If
            Dim agora = Date.Now
            Dim login As New MembershipUser(Name, username, Logins.Count + 1, email, passwordQuestion, Nothing, isApproved, False, agora, agora, agora, agora, Date.MinValue)
            Logins.Add(login)
            status = MembershipCreateStatus.Success
            Return login
        End SyncLock
    End Function

    ' Nothing in the library asks the sign-in service for more.
    Public Overrides Property ApplicationName As String
    Public Overrides ReadOnly Property EnablePasswordRetrieval As Boolean = False
    Public Overrides ReadOnly Property EnablePasswordReset As Boolean = False
    Public Overrides ReadOnly Property RequiresQuestionAndAnswer As Boolean = False
    Public Overrides ReadOnly Property MaxInvalidPasswordAttempts As Integer = 0
    Public Overrides ReadOnly Property PasswordAttemptWindow As Integer = 0
    Public Overrides ReadOnly Property RequiresUniqueEmail As Boolean = False
    Public Overrides ReadOnly Property PasswordFormat As MembershipPasswordFormat = MembershipPasswordFormat.Hashed
    Public Overrides ReadOnly Property MinRequiredPasswordLength As Integer = 0
    Public Overrides ReadOnly Property MinRequiredNonAlphanumericCharacters As Integer = 0
    Public Overrides ReadOnly Property PasswordStrengthRegularExpression As String = ""

    Public Overrides Function ChangePasswordQuestionAndAnswer(username As String, password As String, newPasswordQuestion As String, newPasswordAnswer As String) As Boolean
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetPassword(username As String, answer As String) As String
        Throw New NotSupportedException()
    End Function

    Public Overrides Function ChangePassword(username As String, oldPassword As String, newPassword As String) As Boolean
        Throw New NotSupportedException()
    End Function

    Public Overrides Function ResetPassword(username As String, answer As String) As String
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub UpdateUser(user As MembershipUser)
        Throw New NotSupportedException()
    End Sub

    ''' <summary>
    ''' This always returns False, whatever the login or password, so no sign-in through
    ''' Membership.ValidateUser succeeds here; SqlMembershipProvider checks the stored password
    ''' instead.
    ''' </summary>
    Public Overrides Function ValidateUser(username As String, password As String) As Boolean
        Return False
    End Function

    Public Overrides Function UnlockUser(userName As String) As Boolean
        Throw New NotSupportedException()
    End Function

    ''' <summary>
    ''' This gives Nothing even for an email that a created login holds.
    ''' </summary>
    Public Overrides Function GetUserNameByEmail(email As String) As String
        Return Nothing
    End Function

    Public Overrides Function DeleteUser(username As String, deleteAllRelatedData As Boolean) As Boolean
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllUsers(pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetNumberOfUsersOnline() As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindUsersByName(usernameToMatch As String, pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindUsersByEmail(emailToMatch As String, pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
        Throw New NotSupportedException()
    End Function

End Class
