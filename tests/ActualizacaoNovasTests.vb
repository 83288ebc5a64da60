Imports BriteRix.DAL
Imports GalmelioMais.Core

Public Class ActualizacaoNovasTests

    Private Shared Function Cnn(provider As String) As String
        Return SubSonic.DataService.GetInstance(provider).DefaultConnectionString
    End Function

    <Fact>
    Public Sub Step2012513MovesTheIPRangesToTheIdentificationDatabaseAndFillsTheClassesSummarySettings()
        Using bd = BasesDeDados.Actualizadas()
            Assert.Empty(BasesDeDados.ErrosActualizacao)
            Dim gamas = SQL.Q(Cnn("SubSonicProviderIdentificacao"), "SELECT FK_Escola, IPParte_I_II_III, IPParte_IV_Inicio, IPParte_IV_Fim, ModifiedBy FROM D_GamaIPs")
            Assert.Equal({"1", "127.0.0", "0", "255", "2012.513"}, gamas.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) CStr(v)))
            Assert.False(AtualizacaoHelper.VerificaExisteTabela("SubSonicProvider", "D_GamaIPs"))
            Assert.True(AtualizacaoHelper.VerificaExisteTabela("SubSonicProvider", "D_GamaIPs_unused"))

            ' A class and a school that checks the IP ranges; the step is run again on them.
            Dim turma As New Turma() With {.AnoLectivo = 2026, .Designacao = "A"}
            turma.Save("teste")
            SQL.X(Cnn("SubSonicProvider"), "DELETE FROM D_Configuracao")
            Call New Configuracao() With {.Fk_Escola = 1, .UsarGamaIPs = True}.Save("teste")
            SQL.X(Cnn("SubSonicProvider"), "DELETE FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.513"))
            BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = "Prof_2012513").Run(1)

            Dim dadosExtra = New Turma(turma.Pk_Turma).DadosExtra
            Assert.Contains("ConfigSumarios", dadosExtra)
            Assert.Contains("ValidaIpsExternos\"":true", dadosExtra)
            Assert.Single(SQL.Q(Cnn("SubSonicProviderIdentificacao"), "SELECT PK_GamaIP FROM D_GamaIPs").Rows)
        End Using
    End Sub

End Class
