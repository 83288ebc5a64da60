' Returns the outcome of a validation: an error type, a description, a flag saying whether an
' error occurred, and four lists of detail records. Three of the lists and the error fields sit
' behind explicit properties over private fields, while the list of module dates is a public
' auto-property. The constructor fills all seven values at once, and each one can be reassigned
' later.
Imports System.Collections.Generic

Namespace DALDTOs

    Public Class DTOValidador

        Private _Tipo_Erro As TipoErroValidacao
        Private _Descricao_Erro As String
        Private _Tem_Erro As Boolean
        Private _Lista_Sumarios As List(Of DTOValidadorSumarios)
        Private _Lista_SituacaoMatricula As List(Of DTOValidadorSituacaoDisc)
        Private _Lista_DiscipNF As List(Of DTOValidadorDiscipNF)
        ''' <summary>
        ''' Unlike the other three lists, this one has no separate backing field or wrapper
        ''' property, so callers reach it under its underscore name.
        ''' </summary>
        Public Property _ListaDatasModulos As List(Of DTOValidadorDataModulo)

#Region "Proriedades"

        Public Property Tipo_Erro() As TipoErroValidacao
            Get
                Return _Tipo_Erro
            End Get
            Set(ByVal Value As TipoErroValidacao)
                _Tipo_Erro = Value
            End Set
        End Property

        Public Property Descricao_Erro() As String
            Get
                Return _Descricao_Erro
            End Get
            Set(ByVal Value As String)
                _Descricao_Erro = Value
            End Set
        End Property

        ''' <summary>
        ''' This flag is stored on its own and is not computed from Tipo_Erro or Descricao_Erro. The
        ''' three agree only if the caller sets them that way; for example, a result can carry a
        ''' description while Tem_Erro is False.
        ''' </summary>
        Public Property Tem_Erro() As Boolean
            Get
                Return _Tem_Erro
            End Get
            Set(ByVal Value As Boolean)
                _Tem_Erro = Value
            End Set
        End Property

        Public Property Lista_Sumarios() As List(Of DTOValidadorSumarios)
            Get
                Return _Lista_Sumarios
            End Get
            Set(ByVal Value As List(Of DTOValidadorSumarios))
                _Lista_Sumarios = Value
            End Set
        End Property

        Public Property Lista_SituacaoMatricula() As List(Of DTOValidadorSituacaoDisc)
            Get
                Return _Lista_SituacaoMatricula
            End Get
            Set(ByVal Value As List(Of DTOValidadorSituacaoDisc))
                _Lista_SituacaoMatricula = Value
            End Set
        End Property

        Public Property Lista_DiscipNF() As List(Of DTOValidadorDiscipNF)
            Get
                Return _Lista_DiscipNF
            End Get
            Set(ByVal Value As List(Of DTOValidadorDiscipNF))
                _Lista_DiscipNF = Value
            End Set
        End Property
#End Region

        Public Sub New(TipoErro As TipoErroValidacao, _
                       DescricaoErro As String, _
                       TemErro As Boolean, _
                       ListaSumarios As List(Of DTOValidadorSumarios), _
                       ListaSituacaoMatricula As List(Of DTOValidadorSituacaoDisc), _
                       ListaDiscipNF As List(Of DTOValidadorDiscipNF), _
                       ListaDatasModulos As List(Of DTOValidadorDataModulo))

            ' Each list is stored by reference, so the caller and this object see the same items,
            ' and Nothing is accepted for any of them.
            Me._Tipo_Erro = TipoErro
            Me._Descricao_Erro = DescricaoErro
            Me._Tem_Erro = TemErro
            Me._Lista_Sumarios = ListaSumarios
            Me._Lista_SituacaoMatricula = ListaSituacaoMatricula
            Me._Lista_DiscipNF = ListaDiscipNF
            Me._ListaDatasModulos = ListaDatasModulos
        End Sub

    End Class
End Namespace
