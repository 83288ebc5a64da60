''' <summary>
''' Keys the programs encrypt with.
''' </summary>
Public NotInheritable Class Keys

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Encrypts the users' passwords where they are stored.
    ''' </summary>
    Public Const MembershipPasswordHash As String = "MEMBERSHIP_PASSWORD_HASH_PLACEHOLDER"

End Class
