Imports System.Diagnostics
Imports BriteRix.DAL

' The school's licence: kept in the main database, asked of the licence server, whose
' stand-in (stubs/LicenseServer) always refuses. ComServidor starts the stand-in servers for these
' tests and Sige3Tests'.
Public Class LicencaTests

    ' Starts the stand-in server exe (built beside the tests) on url, by default a free loopback port,
    ' hands the url to acao, and stops the server after.
    Friend Shared Sub ComServidor(exe As String, acao As Action(Of String), Optional url As String = Nothing, Optional versao As String = "")
        If url Is Nothing Then url = "http://127.0.0.1:" & PortaLivre() & "/"
        Dim caminho = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe)
        Dim info As New ProcessStartInfo("mono", """" & caminho & """ " & url & " " & versao) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using servidor = Process.Start(info)
            Try
                servidor.StandardOutput.ReadLine() ' "... listening on url": it answers from now on
                acao(url)
            Finally
                servidor.Kill()
            End Try
        End Using
    End Sub

    Friend Shared Function PortaLivre() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim porta = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return porta
    End Function

    ' The web application's step before it keeps licences by version: D_LicencaWeb gets its Versao column.
    Private Shared Function ServicoWeb() As LicenseWebService
        Call New ActualizacaoService().VerificaExisteCampoVersaoTabelaLicencWeb(3)
        Return New LicenseWebService
    End Function

    <Fact>
    Public Sub GravaLicencaELeLicencaDaBaseDadosDaoOMesmoTextoNosDoisServicos()
        Using bd = BasesDeDados.Actualizadas()
            Dim texto = New BriteRix.License(3, New Date(2027, 7, 31), BriteRix.License.State.Licensed, "500100200", "Escola Teste").Encrypt()
            Dim servico As New LicenseService
            servico.GravaLicenca(texto, 1)
            Assert.Equal(texto, servico.LeLicencaDaBaseDados(1))
            Assert.True(servico.VerificaTabelaLicencaTemDados(1))

            Dim web = ServicoWeb()
            web.GravaLicenca("antiga", 1, "3")
            web.GravaLicenca(texto, 1, "3")
            Assert.Equal(texto, web.LeLicencaDaBaseDados(1, "3"))
            Assert.Equal("", web.LeLicencaDaBaseDados(1, "4"))
        End Using
    End Sub

    <Fact>
    Public Sub OServidorDeLicencasRecusaENadaFicaGravado()
        Using bd = BasesDeDados.Actualizadas()
            ' The licence client's url is App.config's LicenseWeb.ServiceUrls: the stand-in listens there.
            ComServidor("LicenseServer.exe",
                Sub(url)
                    Dim web = ServicoWeb()
                    web.SetLicenseToBDByWebService(bd.Pasta, 1, GalmelioMais.Core.Shared.AppItem.Galmelio, 3)
                    Assert.False(web.VerificaTabelaLicencaTemDados(1, "3"))
                    ' The server was reached and answered: no error was logged.
                    Assert.False(IO.File.Exists(IO.Path.Combine(bd.Pasta, "LogErros.txt")))
                End Sub, GalmelioMais.Core.Shared.LicenseWeb.ServiceUrls.First())
        End Using
    End Sub

    <Fact>
    Public Sub DaDataServidorDevolveODiaDeHoje()
        Using bd As New BasesDeDados()
            BasesDeDados.EmPortugues(Sub() Assert.Equal(Date.Today, New LicenseService().DaDataServidor().Date))
        End Using
    End Sub

    <Fact>
    Public Sub GetDataLicencaAbandonouGuardaODiaDaPrimeiraChamada()
        Using bd = BasesDeDados.Actualizadas()
            Dim web = ServicoWeb()
            web.GravaLicenca("texto", 1, "3")
            BasesDeDados.EmPortugues(Sub()
                            Assert.Equal(Tuple.Create(True, Date.Today), web.GetDataLicencaAbandonou())
                            Assert.Equal(Tuple.Create(True, Date.Today), web.GetDataLicencaAbandonou())
                        End Sub)
        End Using
    End Sub

End Class
