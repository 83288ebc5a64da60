Namespace SIGE3WebServiceConn

    ''' <summary>
    ''' Opens the SIGE3 client on the server's url, with the binding built in code, so no
    ''' configuration file is read.
    ''' </summary>
    Public Class Sige3Connection

        Public Function OpenConnection(ByVal url As String) As Sige3ws36.SIGE3WebServiceSoapClient
            Dim binding As New System.ServiceModel.BasicHttpBinding()
            If url.StartsWith("https:", StringComparison.OrdinalIgnoreCase) Then binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
            ' Lists of users, timetables, photos and reports go beyond the default 64 KB.
            binding.MaxReceivedMessageSize = Integer.MaxValue
            binding.ReaderQuotas.MaxArrayLength = Integer.MaxValue
            binding.ReaderQuotas.MaxStringContentLength = Integer.MaxValue
            Return New Sige3ws36.SIGE3WebServiceSoapClient(binding, New System.ServiceModel.EndpointAddress(url))
        End Function

    End Class

End Namespace
