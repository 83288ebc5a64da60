' Holds one staff record as a plain data carrier. The constructor copies its ten arguments into
' private fields, and each public property reads or overwrites one field with no checks,
' conversion or side effects. No state is shared between instances. Every field is set during
' construction, so no call order is needed afterwards.
Namespace DALDTOs
Public Class DTOPessoalGestREC
    ''' <summary>
    ''' Arguments are positional and six of them are String, so swapping two of them at a call site
    ''' still compiles. For example, passing LoginUtil and Password in each other's place stores
    ''' each value in the other's field. Only the Integer and Double arguments are distinguished by
    ''' type.
    ''' </summary>
    Public Sub New(PKPessoal As Integer, Processo As Integer, NomeFuncionario As String, NIF As Double, EmailFuncionario As String, TelefoneFuncionario As String, TelemovelFuncionario As String, NumBI As String, LoginUtil As String, Password As String)
        _PK_Pessoal = PKPessoal
        _Numproc = Processo
        _Nome = NomeFuncionario
        _CF = NIF
        _Email = EmailFuncionario
        _Telef = TelefoneFuncionario
        _Telemovel = TelemovelFuncionario
        _BI = NumBI
        _Login = LoginUtil
        _Passw = Password
    End Sub

    Private _PK_Pessoal As Integer
    Public Property PK_Pessoal() As Integer
        Get
            Return _PK_Pessoal
        End Get
        Set(ByVal value As Integer)
            _PK_Pessoal = value
        End Set
    End Property

    Private _Numproc As Integer
    Public Property Numproc() As Integer
        Get
            Return _Numproc
        End Get
        Set(ByVal value As Integer)
            _Numproc = value
        End Set
    End Property

    Private _Nome As String
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    ''' <summary>
    ''' CF is a Double, so an Integer argument widens to it implicitly. Whole numbers up to 2^53 are
    ''' held exactly, but a Double keeps no leading zeros or formatting: an input of 012345 comes
    ''' back as 12345.
    ''' </summary>
    Private _CF As Double
    Public Property CF() As Double
        Get
            Return _CF
        End Get
        Set(ByVal value As Double)
            _CF = value
        End Set
    End Property

    Private _Email As String
    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    Private _Telef As String
    Public Property Telef() As String
        Get
            Return _Telef
        End Get
        Set(ByVal value As String)
            _Telef = value
        End Set
    End Property

    Private _Telemovel As String
    Public Property Telemovel() As String
        Get
            Return _Telemovel
        End Get
        Set(ByVal value As String)
            _Telemovel = value
        End Set
    End Property

    Private _BI As String
    Public Property BI() As String
        Get
            Return _BI
        End Get
        Set(ByVal value As String)
            _BI = value
        End Set
    End Property

    Private _Login As String
    Public Property Login() As String
        Get
            Return _Login
        End Get
        Set(ByVal value As String)
            _Login = value
        End Set
    End Property

    Private _Passw As String
    Public Property Passw() As String
        Get
            Return _Passw
        End Get
        Set(ByVal value As String)
            _Passw = value
        End Set
    End Property

End Class
End Namespace
