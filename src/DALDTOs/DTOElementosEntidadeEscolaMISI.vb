' Pairs an entity element's key with its name; the constructor stores both, and the properties
' read or replace them with no checks.
Namespace DALDTOs
Public Class DTOElementosEntidadeEscolaMISI

    Public Sub New(PKElementoEntidade As Integer, NomeElemento As String)
        _PK_ElementoEntidade = PKElementoEntidade
        _Nome_Elemento = NomeElemento
    End Sub

    Private _PK_ElementoEntidade As Integer
    Public Property PK_ElementoEntidade() As Integer
        Get
            Return _PK_ElementoEntidade
        End Get
        Set(ByVal value As Integer)
            _PK_ElementoEntidade = value
        End Set
    End Property

    Private _Nome_Elemento As String
    Public Property Nome_Elemento() As String
        Get
            Return _Nome_Elemento
        End Get
        Set(ByVal value As String)
            _Nome_Elemento = value
        End Set
    End Property

End Class
End Namespace
