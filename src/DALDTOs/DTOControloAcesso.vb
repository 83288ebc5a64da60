' Records one access entry: its key, the user's key, type and name, an IP address, and entry and
' exit times. The constructor sets all seven values at once, and each one sits in a private
' backing field behind a public read/write property. All the times and the address are plain
' strings, with no parsing or validation.
Namespace DALDTOs
Public Class DTOControloAcesso

#Region "Construtor"


    ''' <summary>
    ''' Construtor
    ''' </summary>
    Public Sub New(PKControloAcesso As Integer, FKUtilizador As Integer, TipoUtilizador As String, NomeUtilizador As String, EnderecoIP As String, DataEntrada As String, DataSaida As String)

        ' The constructor takes all seven values at once, so a caller without an exit time yet
        ' must pass some string for DataSaida, for example an empty one.
        _PK_ControloAcesso = PKControloAcesso
        _FK_Utilizador = FKUtilizador
        _Tipo_Utilizador = TipoUtilizador
        _Nome_Utilizador = NomeUtilizador
        _Endereco_IP = EnderecoIP
        _Data_Entrada = DataEntrada
        _Data_Saida = DataSaida

    End Sub
#End Region

#Region "Propriedades"

    Private _PK_ControloAcesso As Integer
    Public Property PK_ControloAcesso() As Integer
        Get
            Return _PK_ControloAcesso
        End Get
        Set(ByVal value As Integer)
            _PK_ControloAcesso = value
        End Set
    End Property

    Private _FK_Utilizador As Integer
    Public Property FK_Utilizador() As Integer
        Get
            Return _FK_Utilizador
        End Get
        Set(ByVal value As Integer)
            _FK_Utilizador = value
        End Set
    End Property

    Private _Tipo_Utilizador As String
    Public Property Tipo_Utilizador() As String
        Get
            Return _Tipo_Utilizador
        End Get
        Set(ByVal value As String)
            _Tipo_Utilizador = value
        End Set
    End Property

    Private _Nome_Utilizador As String
    Public Property Nome_Utilizador() As String
        Get
            Return _Nome_Utilizador
        End Get
        Set(ByVal value As String)
            _Nome_Utilizador = value
        End Set
    End Property

    ''' <summary>
    ''' The address is kept exactly as given, and nothing checks whether it is a valid IPv4 or IPv6
    ''' form.
    ''' </summary>
    Private _Endereco_IP As String
    Public Property Endereco_IP() As String
        Get
            Return _Endereco_IP
        End Get
        Set(ByVal value As String)
            _Endereco_IP = value
        End Set
    End Property

    ''' <summary>
    ''' Entry and exit times are strings, not Date values, so comparing them or working out a
    ''' duration needs parsing by the caller.
    ''' </summary>
    Private _Data_Entrada As String
    Public Property Data_Entrada() As String
        Get
            Return _Data_Entrada
        End Get
        Set(ByVal value As String)
            _Data_Entrada = value
        End Set
    End Property

    Private _Data_Saida As String
    Public Property Data_Saida() As String
        Get
            Return _Data_Saida
        End Get
        Set(ByVal value As String)
            _Data_Saida = value
        End Set
    End Property

#End Region

End Class
End Namespace
