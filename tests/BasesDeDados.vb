Imports System.IO

' A test's own databases: the five made afresh from src/Schema in a temporary folder, which the
' connection strings of App.config reach through |DataDirectory|. Actualizadas() gives them brought up
' to date by ActualizacaoService.FazActualizacoesWeb: that run is made once, and each test gets a copy.
Public Class BasesDeDados
    Implements IDisposable

    Public Const Versao As String = "2026.001"
    Public Shared ReadOnly Nomes As String() = {"SubSonicProvider", "SubSonicProviderIdentificacao", "SubSonicProviderImagens", "SubSonicProviderGestRec", "SubSonicProviderMiretec", "Utilizadores"}
    Public Shared ErrosActualizacao As List(Of String)
    Private Shared PastaActualizada As String
    Public ReadOnly Pasta As String = NovaPasta()

    Public Sub New()
        CriaDoEsquema(Pasta)
    End Sub

    Private Sub New(origem As String)
        For Each ficheiro In Directory.GetFiles(origem)
            File.Copy(ficheiro, Path.Combine(Pasta, Path.GetFileName(ficheiro)))
        Next
        AppDomain.CurrentDomain.SetData("DataDirectory", Pasta)
    End Sub

    Shared Sub New()
        ' Under Mono the first use of WebConfigurationManager (a step reads system.web/globalization)
        ' swaps this test AppDomain's configuration for the web one, which outside a web host sees
        ' machine.config alone. The test host lets that swap happen once here and keeps its own .config.
        Dim campo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim propria = campo?.GetValue(Nothing)
        System.Web.Configuration.WebConfigurationManager.GetSection("system.web/globalization")
        If propria IsNot Nothing Then campo.SetValue(Nothing, propria)
        ' Nor does it see a site's web.config, where the web host registers its sign-in service: the test
        ' host hands System.Web.Security.Membership the stand-in (stubs/SignIn) in its place.
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(System.Web.Security.Membership).TypeHandle)
        TrocaSignIn(New SignIn.StandInMembershipProvider())
        ' Likewise it hands System.Web.Security.Roles the role stand-in, as the default provider of an
        ' enabled role manager: Roles reads both from its static fields config and providersCollection.
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(System.Web.Security.Roles).TypeHandle)
        Dim papeis As New SignIn.StandInRoleProvider()
        papeis.Initialize("SignIn", Nothing)
        Dim servicos As New System.Web.Security.RoleProviderCollection() From {papeis}
        Dim estatico = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        GetType(System.Web.Security.Roles).GetField("config", estatico).SetValue(Nothing, New System.Web.Configuration.RoleManagerSection() With {.Enabled = True, .DefaultProvider = "SignIn"})
        GetType(System.Web.Security.Roles).GetField("providersCollection", estatico).SetValue(Nothing, servicos)
    End Sub

    ' Hands System.Web.Security.Membership the sign-in service, as a web host registers it; returns the one it had.
    Public Shared Function TrocaSignIn(servico As System.Web.Security.MembershipProvider) As System.Web.Security.MembershipProvider
        Dim campo = GetType(System.Web.Security.Membership).GetField("provider", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim anterior = CType(campo.GetValue(Nothing), System.Web.Security.MembershipProvider)
        campo.SetValue(Nothing, servico)
        Return anterior
    End Function

    ' As in the school's web application, dates are written and read in Portuguese (dd-MM-yyyy).
    Public Shared Function EmPortugues(Of T)(acao As Func(Of T)) As T
        Dim antes = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
        Try
            Return acao()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = antes
        End Try
    End Function

    Public Shared Sub EmPortugues(acao As Action)
        EmPortugues(Function()
                        acao()
                        Return True
                    End Function)
    End Sub

    Public Shared Function Actualizadas() As BasesDeDados
        If PastaActualizada Is Nothing Then
            Dim pasta = NovaPasta()
            CriaDoEsquema(pasta)
            ErrosActualizacao = New BriteRix.DAL.ActualizacaoService().FazActualizacoesWeb(1, Versao, "")
            ' The pooled connections close now, so SQLite folds its side files into each database before the copies.
            Mono.Data.Sqlite.SqliteConnection.ClearAllPools()
            PastaActualizada = pasta
        End If
        Return New BasesDeDados(PastaActualizada)
    End Function

    Private Shared Function NovaPasta() As String
        Dim pasta = Path.Combine(Path.GetTempPath(), "britérix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Return pasta
    End Function

    Private Shared Sub CriaDoEsquema(pasta As String)
        AppDomain.CurrentDomain.SetData("DataDirectory", pasta)
        For Each nome In Nomes
            Dim cs = System.Configuration.ConfigurationManager.ConnectionStrings(nome).ConnectionString.Replace("|DataDirectory|", pasta)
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
