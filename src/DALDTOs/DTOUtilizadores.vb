' Holds one user account record: key, process number, display name, login, password, e-mail and
' profiles text. Every member is a plain get/set over a private field, and the single
' seven-argument constructor stores each argument as given, with no trimming, validation or
' conversion.
Namespace DALDTOs
Public Class DTOUtilizadores
    Private _PK_Utilizador As Integer
    Property PK_Utilizador() As Integer
        Get
            Return _PK_Utilizador
        End Get
        Set(ByVal value As Integer)
            _PK_Utilizador = value
        End Set
    End Property

    ''' <summary>
    ''' Processo is an Integer, so a process number with leading zeros or letters cannot be held
    ''' here.
    ''' </summary>
    Private _Processo As Integer
    Property Processo() As Integer
        Get
            Return _Processo
        End Get
        Set(ByVal value As Integer)
            _Processo = value
        End Set
    End Property

    Private _Utilizador As String
    Property Utilizador() As String
        Get
            Return _Utilizador
        End Get
        Set(ByVal value As String)
            _Utilizador = value
        End Set
    End Property

    Private _Login As String
    Property Login() As String
        Get
            Return _Login
        End Get
        Set(ByVal value As String)
            _Login = value
        End Set
    End Property

    Private _Password As String
    Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Private _Email As String
    Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    ''' <summary>
    ''' Profiles arrive as one String rather than a list; nothing in this class splits it into
    ''' separate profiles.
    ''' </summary>
    Private _Perfis As String
    Property Perfis() As String
        Get
            Return _Perfis
        End Get
        Set(ByVal value As String)
            _Perfis = value
        End Set
    End Property

    ''' <summary>
    ''' Parameter names differ from the properties: NumProcesso fills Processo, NomeUtilizador fills
    ''' Utilizador, and each remaining ...Utilizador argument fills the property with the same stem.
    ''' </summary>
    Public Sub New(PKUtilizador As Integer, NumProcesso As Integer, NomeUtilizador As String, LoginUtilizador As String, PasswordUtilizador As String, EmailUtilizador As String, PerfisUtilizador As String)
        _PK_Utilizador = PKUtilizador
	    _Processo = NumProcesso
	    _Utilizador = NomeUtilizador
	    _Login = LoginUtilizador
	    _Password = PasswordUtilizador
	    _Email = EmailUtilizador
	    _Perfis = PerfisUtilizador
    End Sub
End Class
End Namespace
