Imports System.IO

' A test's own databases: the five made afresh from src/Schema in a temporary folder, which the
' connection strings of App.config reach through |DataDirectory|.
Public Class BasesDeDados
    Implements IDisposable

    Public Shared ReadOnly Nomes As String() = {"SubSonicProvider", "SubSonicProviderIdentificacao", "SubSonicProviderImagens", "SubSonicProviderGestRec", "SubSonicProviderMiretec"}
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "britérix-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Pasta)
        AppDomain.CurrentDomain.SetData("DataDirectory", Pasta)
        For Each nome In Nomes
            Dim cs = System.Configuration.ConfigurationManager.ConnectionStrings(nome).ConnectionString.Replace("|DataDirectory|", Pasta)
            SqlServerStandIn.StandInDatabase.CreateFromScript(cs, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema", nome & ".sql"))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Pasta, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
