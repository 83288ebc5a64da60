' Holds one regulation clause as four values: an Integer key plus the strings Clausula_Contrato,
' Titulo_Clausula and Descricao_Clausula. The constructor assigns all four private fields, and
' each property is a plain get/set with no validation, so an empty string or Nothing is stored
' exactly as given.
Namespace DALDTOs
Public Class DTORegulamentoFCT
    ''' <summary>
    ''' The three String parameters follow the key in a fixed order, and swapping any two of them
    ''' still compiles.
    ''' </summary>
    Public Sub New(PKRegulamentoFCT As Integer, ClausulaContrato As String, TituloClausula As String, DescricaoClausula As String)
        _PK_RegulamentoFCT = PKRegulamentoFCT
        _Clausula_Contrato = ClausulaContrato
        _Titulo_Clausula = TituloClausula
        _Descricao_Clausula = DescricaoClausula
    End Sub

    Private _PK_RegulamentoFCT As Integer
    Public Property PK_RegulamentoFCT() As Integer
        Get
            Return _PK_RegulamentoFCT
        End Get
        Set(ByVal value As Integer)
            _PK_RegulamentoFCT = value
        End Set
    End Property

    Private _Clausula_Contrato As String
    Public Property Clausula_Contrato() As String
        Get
            Return _Clausula_Contrato
        End Get
        Set(ByVal value As String)
            _Clausula_Contrato = value
        End Set
    End Property

    Private _Titulo_Clausula As String
    Public Property Titulo_Clausula() As String
        Get
            Return _Titulo_Clausula
        End Get
        Set(ByVal value As String)
            _Titulo_Clausula = value
        End Set
    End Property

    Private _Descricao_Clausula As String
    Public Property Descricao_Clausula() As String
        Get
            Return _Descricao_Clausula
        End Get
        Set(ByVal value As String)
            _Descricao_Clausula = value
        End Set
    End Property

End Class
End Namespace
