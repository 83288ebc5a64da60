''' <summary>
''' Round-trips both licence kinds through encryption. A License and a LicenseWeb are built with
''' known fields, encrypted to text, and rebuilt by the constructor that takes that text. The
''' rebuilt License must return every field it was given. The rebuilt LicenseWeb must return its
''' state, end date and application.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub ALicenceEncryptedByTheTestReadsBackFieldForField()
        Dim original As New BriteRix.License(3, New Date(2027, 7, 31), BriteRix.License.State.Licensed, "500100200", "Escola Teste")
        Dim lida As New BriteRix.License(original.Encrypt())
        Assert.Equal(3, lida.Version)
        Assert.Equal(New Date(2027, 7, 31), lida.StateEndDate)
        Assert.Equal(BriteRix.License.State.Licensed, lida.LicenseState)
        Assert.Equal("500100200", lida.NIFEscola)
        Assert.Equal("Escola Teste", lida.SchoolName)

        Dim web As New BriteRix.LicenseWeb(2, New Date(2026, 12, 1), BriteRix.LicenseWeb.State.Demo, "500100200", "Escola Teste", BriteRix.LicenseWeb.Application.EnsinoBasicoWeb)
        Dim webLida As New BriteRix.LicenseWeb(web.Encrypt())
        Assert.Equal(BriteRix.LicenseWeb.State.Demo, webLida.LicenseState)
        Assert.Equal(New Date(2026, 12, 1), webLida.StateEndDate)
        Assert.Equal(BriteRix.LicenseWeb.Application.EnsinoBasicoWeb, webLida.Aplicacao)
    End Sub

End Class
