Imports GalmelioMais.Core

''' <summary>
''' Moves the schools' IP ranges from the main database's D_GamaIPs to the identification
''' database's (DALIDENT.Tables.GamaIP), then retires the main table under the _unused rule
''' (DAL.Tables.GamaIPs_Unused). The identification table is made, when missing, with the columns of
''' the main one. The copied rows keep their creation data and carry the update's version as
''' ModifiedBy. With the main table already retired there is nothing to move.
''' </summary>
Public Class Migra_GamaIPs

    Const _PROVIDER_PROF As String = "SubSonicProvider"
    Const _PROVIDER_IDENT As String = "SubSonicProviderIdentificacao"

    Private ReadOnly _Versao As String

    Public Sub New(ByVal Versao As String)
        _Versao = Versao
    End Sub

    Public Sub Run()
        Dim origem As String = DAL.GamaIP.Schema.TableName
        If Not AtualizacaoHelper.VerificaExisteTabela(_PROVIDER_IDENT, DALIDENT.Tables.GamaIP) Then
            Dim campos As New Dictionary(Of String, String) From {
                {DAL.GamaIP.Columns.Fk_Escola, "INT NULL"},
                {DAL.GamaIP.Columns.IPParte_I_Ii_Iii, "VARCHAR(50) NULL"},
                {DAL.GamaIP.Columns.IPParte_Iv_Inicio, "INT NULL"},
                {DAL.GamaIP.Columns.IPParte_Iv_Fim, "INT NULL"},
                {DAL.GamaIP.Columns.IPFixo, "BIT NULL"}}
            AtualizacaoHelper.CriaTabela(_PROVIDER_IDENT, DALIDENT.Tables.GamaIP, campos, DAL.GamaIP.Columns.Pk_GamaIP)
        End If
        If Not AtualizacaoHelper.VerificaExisteTabela(_PROVIDER_PROF, origem) Then Exit Sub

        Dim gamas As DataTable = SQL.Q(Cnn(_PROVIDER_PROF),
                                       "SELECT FK_Escola, IPParte_I_II_III, IPParte_IV_Inicio, IPParte_IV_Fim, IPFixo, CreatedOn, CreatedBy FROM [dbo].[" & origem & "] ORDER BY PK_GamaIP")
        Dim insere As String = "INSERT INTO [dbo].[" & DALIDENT.Tables.GamaIP & "] (FK_Escola, IPParte_I_II_III, IPParte_IV_Inicio, IPParte_IV_Fim, IPFixo, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                               "VALUES (@FK_Escola, @IPParte_I_II_III, @IPParte_IV_Inicio, @IPParte_IV_Fim, @IPFixo, @CreatedOn, @CreatedBy, GETDATE(), @ModifiedBy)"
        For Each r As DataRow In gamas.Rows
            SQL.X(Cnn(_PROVIDER_IDENT), insere,
                  SQL.Parameter("FK_Escola", r("FK_Escola")), SQL.Parameter("IPParte_I_II_III", r("IPParte_I_II_III")),
                  SQL.Parameter("IPParte_IV_Inicio", r("IPParte_IV_Inicio")), SQL.Parameter("IPParte_IV_Fim", r("IPParte_IV_Fim")),
                  SQL.Parameter("IPFixo", r("IPFixo")), SQL.Parameter("CreatedOn", r("CreatedOn")), SQL.Parameter("CreatedBy", r("CreatedBy")),
                  SQL.Parameter("ModifiedBy", _Versao))
        Next

        AtualizacaoHelper.AlteraNomeTabela(_PROVIDER_PROF, origem, DAL.Tables.GamaIPs_Unused)
    End Sub

End Class
