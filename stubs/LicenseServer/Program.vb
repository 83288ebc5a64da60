' STAND-IN for the licence web service behind GalmelioLicensesWS (LicensesSoapClient). It is not the
' licence server: a small SOAP 1.1 server on 127.0.0.1 that answers GetLicenseData and always refuses,
' giving no licence text, so the licence check stays in force. It grants nothing to anyone.
' Start: mono LicenseServer.exe <port or http://127.0.0.1:port/>
Imports System.Net
Imports System.Text

Module Program

    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly Tns As XNamespace = "http://licencas.example/"

    Sub Main(args() As String)
        Dim prefixo As String = If(args.Length > 0, args(0), "8090")
        If IsNumeric(prefixo) Then prefixo = "http://127.0.0.1:" & prefixo & "/"
        If Not prefixo.EndsWith("/") Then prefixo &= "/"

        Dim servidor As New HttpListener
        servidor.Prefixes.Add(prefixo)
        servidor.Start()
        Console.WriteLine("Licence stand-in (always refuses) listening on " & prefixo)
        Do
            Dim contexto = servidor.GetContext()
            Try
                Responder(contexto)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Responder(contexto As HttpListenerContext)
        Dim corpo As XElement
        Dim estado As Integer = 200
        Try
            Dim operacao = XDocument.Load(contexto.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            If operacao.Name <> Tns + "GetLicenseData" Then Throw New NotSupportedException("The licence stand-in does not serve " & operacao.Name.LocalName & ".")
            ' The refusal: a response with no GetLicenseDataResult, which the client reads as no licence.
            corpo = New XElement(Tns + "GetLicenseDataResponse")
        Catch ex As Exception
            estado = 500
            corpo = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
        End Try
        Dim resposta As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", corpo)))
        Dim bytes = New UTF8Encoding(False).GetBytes(resposta.ToString(SaveOptions.DisableFormatting))
        contexto.Response.StatusCode = estado
        contexto.Response.ContentType = "text/xml; charset=utf-8"
        contexto.Response.ContentLength64 = bytes.Length
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

End Module
