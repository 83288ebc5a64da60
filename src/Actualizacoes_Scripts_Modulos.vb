' Reruns the TMP_ModuloCurricular setup when row 1 of C_ModuloCurricular shows no CodigoInterno:
' it drops any existing TMP_ModuloCurricular table, then calls GeraTabela_TMP_ModuloCurricular.
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core
Imports SubSonic

Partial Public Class Actualizacoes_Scripts_Modulos
    Public Shared Sub VerificaScriptCriarTabelaTMP_ModuloCurricularCorreuBem(ByVal NomeProvider As String)
        Dim strSql As String = "SELECT PK_ModuloCurricular, CodigoInterno "
        strSql += "FROM C_ModuloCurricular "
        strSql += "WHERE (PK_ModuloCurricular = 1)"
        Dim dt As DataTable = SQL.Q(BdItem.Principal, strSql, SQL.EmptyParam)

        ' No row 1, or a CodigoInterno of 0 (also the fallback given to Try), means the setup is
        ' redone.
        If dt.Rows.Count > 0 AndAlso dt.Rows(0).Try("CodigoInterno", 0) <> 0 Then Return

        If Actualizacoes_Funcoes.VerificaExisteTabela("TMP_ModuloCurricular", NomeProvider) = True Then
            strSql = "DROP TABLE TMP_ModuloCurricular"
            ' The drop runs on the provider's default connection, not on BdItem.Principal as the
            ' check above does.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        End If
        GeraTabela_TMP_ModuloCurricular(NomeProvider)

    End Sub

End Class
