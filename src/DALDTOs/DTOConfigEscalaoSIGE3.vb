' Holds one configuration key and three pairs of level key and name, plus a list of
' DTOEquivaEscalaoSIGE3 rows, all set by the constructor as public auto-properties. Option Strict
' On rejects implicit narrowing conversions in this file, so an assignment such as Integer from
' Double needs an explicit cast.
Option Strict On
Option Explicit On
Namespace DALDTOs
Public Class DTOConfigEscalaoSIGE3

#Region "Construtor"
    Public Sub New(PKConfigSige As Integer, PKEscalaoSIGENormal_Regular As Integer, NomeEscalaoSIGENormal_Regular As String, PKEscalaoSIGENormal_Profissional As Integer, NomeEscalaoSIGENormal_Profissional As String, PKEscalaoSIGENormal_Recorrente As Integer, NomeEscalaoSIGENormal_Recorrente As String, ListaEscaloes As List(Of DTOEquivaEscalaoSIGE3))

        ' Each pair of key and name is assigned together, and the three pairs stay independent.
        ' Nothing checks that a name matches its key.
        Me.PK_ConfigSige = PKConfigSige
        Me.PK_EscalaoSIGENormal_Regular = PKEscalaoSIGENormal_Regular
        Me.Nome_EscalaoSIGENormal_Regular = NomeEscalaoSIGENormal_Regular

        Me.PK_EscalaoSIGENormal_Profissional = PKEscalaoSIGENormal_Profissional
        Me.Nome_EscalaoSIGENormal_Profissional = NomeEscalaoSIGENormal_Profissional

        Me.PK_EscalaoSIGENormal_Recorrente = PKEscalaoSIGENormal_Recorrente
        Me.Nome_EscalaoSIGENormal_Recorrente = NomeEscalaoSIGENormal_Recorrente

        ' The list is stored by reference, so the caller and this object share the same list
        ' instance.
        Me.Lista_Escaloes = ListaEscaloes

    End Sub

#End Region

#Region "Propriedades"

    Public Property PK_ConfigSige As Integer

    Public Property PK_EscalaoSIGENormal_Regular As Integer
    Public Property Nome_EscalaoSIGENormal_Regular As String

    Public Property PK_EscalaoSIGENormal_Profissional As Integer
    Public Property Nome_EscalaoSIGENormal_Profissional As String

    Public Property PK_EscalaoSIGENormal_Recorrente As Integer
    Public Property Nome_EscalaoSIGENormal_Recorrente As String

    Public Property Lista_Escaloes As List(Of DTOEquivaEscalaoSIGE3)
#End Region

End Class
End Namespace
