' Holds one version entry: its date, version text and numeric form, a log URL and an error text,
' all filled once by the constructor.
Namespace DALDTOs

Public Class DTOVersaoUpdater
    Public Property _Dia As DateTime
    Public Property _Versao As String
    Public Property _VersaoNumerico As Integer
    Public Property _UrlLOG As String
    Public Property _Erro As String

    Public Sub New(Dia As DateTime, Versao As String, VersaoNumerico As Integer, UrlLOG As String, Erro As String)
        _Dia = Dia
        _Versao = Versao
        _VersaoNumerico = VersaoNumerico
        _UrlLOG = UrlLOG
        _Erro = Erro
    End Sub
End Class

End Namespace
