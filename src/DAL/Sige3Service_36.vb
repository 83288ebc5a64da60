Namespace DAL

    ''' <summary>
    ''' The export for SIGE3 servers past version 3.35, which Sige3Service.getWs picks from the
    ''' server's version. It runs Sige3Service's steps; only the student's card, whose exit flags
    ''' the 3.36 contract holds as nullable (nil when never set) and names differently for lunch,
    ''' is read and saved through the Sige3ws36 client.
    ''' </summary>
    Public Class Sige3Service_36
        Inherits Sige3Service

        Private _cliente As Sige3ws36.SIGE3WebServiceSoapClient
        Private _clienteUrl As String

        ' One 3.36 client per server address, for all the cards of an export.
        Private Function Cliente(ws As Sige3ws.SIGE3WebService) As Sige3ws36.SIGE3WebServiceSoapClient
            If _cliente Is Nothing OrElse _clienteUrl <> ws.Url Then
                _cliente = New SIGE3WebServiceConn.Sige3Connection().OpenConnection(ws.Url)
                _clienteUrl = ws.Url
            End If
            Return _cliente
        End Function

        Protected Overrides Function DaUtilizadorSige(ws As Sige3ws.SIGE3WebService, ExternalID As String) As Object
            Return Cliente(ws).GetUtilizadorByExternalID(ExternalID)
        End Function

        ' The card as the steps filled it; a flag that the enrolment does not set stays nil, the 3.36 card's default.
        Protected Overrides Function GravaUtilizadorSige(ws As Sige3ws.SIGE3WebService, A As Sige3ws.WSUtilizador, MT As Matricula) As Sige3ws.ResultOfInt64
            Dim Almoco As Boolean? = If(MT.AutorizaSairAlmocoHasValue, A.PodeSairHoraAlmocoSeg, New Boolean?)
            Dim Utilizador As New Sige3ws36.WSUtilizador With {.ExternalID = A.ExternalID, .Nome = A.Nome, .Processo = A.Processo,
                .DataNascimento = A.DataNascimento, .NContribuinte = A.NContribuinte, .Sexo = A.Sexo, .Morada = A.Morada,
                .SaidaLivre = If(MT.AutorizaSairLivreHasValue, A.SaidaLivre, New Boolean?), .SaidaUltimoTempo = A.SaidaUltimoTempo,
                .AutorizaSaidaAlmocoSeg = Almoco, .AutorizaSaidaAlmocoTer = Almoco, .AutorizaSaidaAlmocoQua = Almoco, .AutorizaSaidaAlmocoQui = Almoco,
                .AutorizaSaidaAlmocoSex = Almoco, .AutorizaSaidaAlmocoSab = Almoco, .AutorizaSaidaAlmocoDom = Almoco}
            Return New Sige3ws.ResultOfInt64 With {.Value = Cliente(ws).SalvarUtilzador2(Utilizador).Value}
        End Function
    End Class

End Namespace
