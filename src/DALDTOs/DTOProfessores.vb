' Carries one teacher record between layers. The constructor copies eleven arguments into private
' fields, and each property is a plain get/set over one field with no validation or side effects.
' The NIF argument here is kept as a String in NumeroContribuinte, unlike the Double CF in
' DTOPessoalGestREC, so leading zeros and formatting survive unchanged. Besides the two Integer
' keys, Professor_Externo is the only field that is not a String.
Namespace DALDTOs
Public Class DTOProfessores
    ''' <summary>
    ''' The constructor takes its arguments in a different order from the declared fields: FKEscola
    ''' is fifth and PKProfessor sixth. Both are Integer and eight other parameters are String, so a
    ''' swapped pair at a call site compiles and stores each value in the other's field.
    ''' </summary>
    Public Sub New(NomeProfessor As String, NomeReduzProfessor As String, NIF As String, EmailProfessor As String, FKEscola As Integer, PKProfessor As Integer, TelefoneProfessor As String, NumeroIdentificacao As String, LoginUtil As String, Senha As String, ProfessorExterno As Boolean)
        _Nome = NomeProfessor
        _NomeReduzido = NomeReduzProfessor
        _NumeroContribuinte = NIF
        _Email = EmailProfessor
        _FK_Escola = FKEscola
        _PK_Professor = PKProfessor
        _Telefone = TelefoneProfessor
        _Numero_Identificacao = NumeroIdentificacao
        _Login = LoginUtil
        ' The Senha argument is stored in _Passw and is read back through Passw, not under its
        ' parameter name.
        _Passw = Senha
        _Professor_Externo = ProfessorExterno
    End Sub

    Private _Nome As String
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Private _NomeReduzido As String
    Public Property NomeReduzido() As String
        Get
            Return _NomeReduzido
        End Get
        Set(ByVal value As String)
            _NomeReduzido = value
        End Set
    End Property

    Private _NumeroContribuinte As String
    Public Property NumeroContribuinte() As String
        Get
            Return _NumeroContribuinte
        End Get
        Set(ByVal value As String)
            _NumeroContribuinte = value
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

    Private _FK_Escola As Integer
    Public Property FK_Escola() As Integer
        Get
            Return _FK_Escola
        End Get
        Set(ByVal value As Integer)
            _FK_Escola = value
        End Set
    End Property

    Private _PK_Professor As Integer
    Public Property PK_Professor() As Integer
        Get
            Return _PK_Professor
        End Get
        Set(ByVal value As Integer)
            _PK_Professor = value
        End Set
    End Property

    Private _Telefone As String
    Public Property Telefone() As String
        Get
            Return _Telefone
        End Get
        Set(ByVal value As String)
            _Telefone = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is spelled _Numero_Identificacao while the property is
    ''' NumeroIdentificacao, so a rename has to cover both spellings.
    ''' </summary>
    Private _Numero_Identificacao As String
    Public Property NumeroIdentificacao() As String
        Get
            Return _Numero_Identificacao
        End Get
        Set(ByVal value As String)
            _Numero_Identificacao = value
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

    Private _Professor_Externo As Boolean
    Public Property Professor_Externo() As Boolean
        Get
            Return _Professor_Externo
        End Get
        Set(ByVal value As Boolean)
            _Professor_Externo = value
        End Set
    End Property

End Class
End Namespace
