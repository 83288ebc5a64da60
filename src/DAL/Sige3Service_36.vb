Namespace DAL

    ''' <summary>
    ''' The export for SIGE3 servers past version 3.35, which Sige3Service.getWs picks from the
    ''' server's version. Those servers answer the same SOAP operations, so it runs Sige3Service's steps.
    ''' </summary>
    Public Class Sige3Service_36
        Inherits Sige3Service
    End Class

End Namespace
