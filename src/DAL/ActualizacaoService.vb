' Updates the database for IDEscola under a shared lock: the older update path runs only when
' version "2012.296" is unrecorded, then BDsUpdater runs, and its error is returned or, on
' success, the new version is recorded.
Imports System.Collections.Generic

Namespace DAL
Partial Public Class ActualizacaoService

    Private Shared ListaErrosActualizacaoWeb As New List(Of String)
    Private Shared ReadOnly LockActualizacaoWeb As New Object()

    Public Function FazActualizacoesWeb(ByVal IDEscola As Integer, ByVal Versao As String, ByVal CaminhoSite As String) As List(Of String)
        SyncLock LockActualizacaoWeb
        ' Replaced on each call, so the returned list holds only this run's errors.
        ListaErrosActualizacaoWeb = New List(Of String)

        If Not CheckVersaoBDJaExiste(1, "2012.296") Then FazActualizacoes(IDEscola, Versao, True, CaminhoSite)

        Dim DoUp As New BDsUpdater(IDEscola)
        DoUp.Run(0, False)

        If Trim(DoUp.Erro) <> "" Then
            ListaErrosActualizacaoWeb.Add(DoUp.Erro)
        Else
            If Not CheckVersaoBDJaExiste(1, Versao) Then GravaVersaoWeb(IDEscola, Versao)
        End If

        Return ListaErrosActualizacaoWeb
        End SyncLock
    End Function

End Class
End Namespace
