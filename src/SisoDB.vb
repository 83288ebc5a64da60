' Keeps one shared SisoDb database over the Rematricula connection string, created lazily on first
' use. Each entry point calls Init before touching Connection, so callers never see it unset. Init
' uses a check, a lock and a second check, so only one thread builds the database.
Imports SisoDb.Dynamic
Imports SisoDb.Sql2005
Imports SisoDb
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core


Friend NotInheritable Class SisoDB

    Private Shared Created As Boolean = False
    Private Shared Connection As ISisoDatabase
    Private Shared InitLock As New Object

    Private Sub New()

    End Sub

    Friend Shared Function GetSession() As ISession

        Init()

        ' Each call opens a new session on the shared database instead of reusing one.
        Return Connection.BeginSession()

    End Function

    Friend Shared Function GetConnection() As ISisoDatabase

        Init()

        Return Connection


    End Function

    Friend Shared Sub ResetData()

        Init()

        Connection.Maintenance.Reset()

    End Sub

    Private Shared Sub Init()

        If Created Then Return

        SyncLock InitLock

            ' Re-checked inside the lock, because a thread that waited here may find that another
            ' thread has already finished setup.
            If Created Then Return

            Dim cinfo As New Sql2005ConnectionInfo(SQL.GetConnectionString(BdItem.Rematricula))
            Dim factory = New Sql2005DbFactory()
            Connection = factory.CreateDatabase(cinfo)
            Connection.InitializeExisting()

            ' This flag is set only after InitializeExisting returns. If any step above throws,
            ' Created stays False and the next call tries the setup again.
            Created = True
        End SyncLock


    End Sub

End Class
