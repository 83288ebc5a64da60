Partial Public Class Actualizacoes_Excel

    ''' <summary>The form without a reference subject: the update sheet is always read.</summary>
    Public Shared Sub VerificaNovasDisciplinasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)
        VerificaNovasDisciplinasMISI(NomeProvider, VersaoWeb, CaminhoSite, "")
    End Sub

End Class
