' Holds one entry as four values set by the constructor: a numeric key, a clause number kept as
' text, a title, and a description.
Namespace DALDTOs
Public Class DTOContratos

#Region "Construtor"

    ''' <summary>
    ''' The Descricao argument ends up in the Contrato property, and TituloClausulaContrato ends up
    ''' in TituloClausula.
    ''' </summary>
    Public Sub New(PKTabela As Integer, NumeroClausula As String, TituloClausulaContrato As String, Descricao As String)
        _PK_Tabela = PKTabela
        _Clausula = NumeroClausula
        _TituloClausula = TituloClausulaContrato
        _Contrato = Descricao
    End Sub
#End Region

#Region "Propriedades"

    Private _PK_Tabela As Integer
    Public Property PK_Tabela() As Integer
        Get
            Return _PK_Tabela
        End Get
        Set(ByVal value As Integer)
            _PK_Tabela = value
        End Set
    End Property

    ''' <summary>
    ''' Clausula is a String, so values such as "2" and "10" sort as text, not as numbers.
    ''' </summary>
    Private _Clausula As String
    Public Property Clausula() As String
        Get
            Return _Clausula
        End Get
        Set(ByVal value As String)
            _Clausula = value
        End Set
    End Property

    Private _TituloClausula As String
    Public Property TituloClausula() As String
        Get
            Return _TituloClausula
        End Get
        Set(ByVal value As String)
            _TituloClausula = value
        End Set
    End Property

    Private _Contrato As String
    Public Property Contrato() As String
        Get
            Return _Contrato
        End Get
        Set(ByVal value As String)
            _Contrato = value
        End Set
    End Property

#End Region

End Class
End Namespace
