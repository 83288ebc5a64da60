' Maps one external scale entry, with its key and name, to a local scale name, keyed by its own
' equivalence key. The constructor stores all four values, and the properties read or replace them
' with no validation.
Namespace DALDTOs
Public Class DTOEquivaEscalaoSIGE3

    ''' <summary>
    ''' PKEquivEscaloes is the mapping row's own key, while PKEscalaoSIGE points at the external
    ''' scale entry; both are Integers, so their order in the call matters.
    ''' </summary>
    Public Sub New(PKEquivEscaloes As Integer, PKEscalaoSIGE As Integer, NomeEscalaoSIGE As String, NomeEscalaoInovar As String)
        _PK_EquivEscaloes = PKEquivEscaloes
        _PK_EscalaoSIGE = PKEscalaoSIGE
        _Nome_EscalaoSIGE = NomeEscalaoSIGE
        _Nome_EscalaoInovar = NomeEscalaoInovar
    End Sub

    Private _PK_EquivEscaloes As Integer
    Public Property PK_EquivEscaloes() As Integer
        Get
            Return _PK_EquivEscaloes
        End Get
        Set(ByVal value As Integer)
            _PK_EquivEscaloes = value
        End Set
    End Property

    Private _PK_EscalaoSIGE As Integer
    Public Property PK_EscalaoSIGE() As Integer
        Get
            Return _PK_EscalaoSIGE
        End Get
        Set(ByVal value As Integer)
            _PK_EscalaoSIGE = value
        End Set
    End Property

    Private _Nome_EscalaoSIGE As String
    Public Property Nome_EscalaoSIGE() As String
        Get
            Return _Nome_EscalaoSIGE
        End Get
        Set(ByVal value As String)
            _Nome_EscalaoSIGE = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here checks that the two names correspond; the pairing is only as correct as the
    ''' data the caller supplies.
    ''' </summary>
    Private _Nome_EscalaoInovar As String
    Public Property Nome_EscalaoInovar() As String
        Get
            Return _Nome_EscalaoInovar
        End Get
        Set(ByVal value As String)
            _Nome_EscalaoInovar = value
        End Set
    End Property

End Class
End Namespace
