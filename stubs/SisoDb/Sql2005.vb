' Stand-in for SisoDb's SQL Server 2005 provider, written for this project: the connection info and
' the factory that BriteRix's SisoDB class calls.
Namespace Sql2005

    Public Class Sql2005ConnectionInfo
        Public ReadOnly Property ConnectionString As String

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

    Public Class Sql2005DbFactory
        Public Function CreateDatabase(connectionInfo As Sql2005ConnectionInfo) As ISisoDatabase
            Return New SisoDatabase(connectionInfo.ConnectionString)
        End Function
    End Class

End Namespace
