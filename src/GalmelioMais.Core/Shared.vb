Imports System.Configuration

Namespace [Shared]

    ''' <summary>
    ''' The databases a query can be sent to, by the names the callers know them under. Ident is
    ''' the identification database (SubSonicProviderIdentificacao); every other name is the main
    ''' database (SubSonicProvider).
    ''' </summary>
    Public Enum BdItem
        Principal = 1
        Ident = 2
        SubSonicProvider = Principal
        MainDB = Principal
        Profissional = Principal
        Profissionais = Principal
        ProfissionalSubSonic = Principal
        UpdatesProfissional = Principal
        Inovar = Principal
        InovarDB = Principal
        INOVARMAIS = Principal
        Inovar_Escola = Principal
        Escola = Principal
        Local = Principal
        Central = Principal
        COMUM = Principal
        Clone = Principal
        CydaNia = Principal
        CydaNiaBd = Principal
        BDeAluno = Principal
        BDModel = Principal
        BdConfiguracao = Principal
        BaseDeDados = Principal
        GalmelioWeb = Principal
        GalmelioDb = Principal
        GalmelioDigital = Principal
        Galmelio_Live = Principal
        EcraInovarAlunos = Principal
        Rematricula = Principal
        rapido = Principal
        pap = Principal
        PED = Principal
        SMO = Principal
        Erp = Principal
    End Enum

    ''' <summary>
    ''' The maker's applications: licences, logs and extra data are kept per application.
    ''' </summary>
    Public Enum AppItem
        Profissional = 1
        Galmelio = 2
        Ocorrencias = 3
    End Enum

    ''' <summary>
    ''' Where the licence web service is reached: the urls in the host's appSettings key
    ''' "LicenseWeb.ServiceUrls", separated by ";". None when the key is missing.
    ''' </summary>
    Public NotInheritable Class LicenseWeb

        Private Const ServiceUrlsKey As String = "LicenseWeb.ServiceUrls"

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property ServiceUrls As List(Of String)
            Get
                Dim setting As String = If(ConfigurationManager.AppSettings(ServiceUrlsKey), "")
                Return setting.Split(";"c).Select(Function(u) u.Trim()).Where(Function(u) u <> "").ToList()
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Progress of a long job, for whoever shows it: the range, the current value and the texts
    ''' of the last report, and an event raised on each report.
    ''' </summary>
    Public Class ProgressReporter

        Public Event ProgressChanged As EventHandler

        Public ReadOnly Property Minimum As Integer
        Public ReadOnly Property Maximum As Integer
        Public ReadOnly Property Value As Integer
        Public ReadOnly Property Message As String = ""
        Public ReadOnly Property Title As String = ""

        Public Sub SetMinMaxProgressBar(min As Integer, max As Integer)
            _Minimum = min
            _Maximum = max
            _Value = min
            RaiseEvent ProgressChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub ReportProgress(value As Integer, message As String, title As String)
            _Value = value
            _Message = message
            _Title = title
            RaiseEvent ProgressChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
