' SQL Server stand-in over SQLite: creates a database (a SQLite file) from a T-SQL schema script.
Public NotInheritable Class StandInDatabase

    Private Sub New()
    End Sub

    ''' <summary>Creates the SQLite file that the connection string names afresh (an existing one is
    ''' replaced) and runs the T-SQL script (CREATE TABLE ..., GO batches) on it.</summary>
    Public Shared Sub CreateFromScript(connectionString As String, scriptPath As String)
        Dim script = IO.File.ReadAllText(scriptPath)
        Dim file = StandInConnection.FileOf(connectionString)
        ' Pooled connections to the file that is replaced (or to an older one) go.
        SqliteConnection.ClearAllPools()
        For Each f In {file, file & "-wal", file & "-shm"}
            If IO.File.Exists(f) Then IO.File.Delete(f)
        Next
        Using cn As New StandInConnection(connectionString)
            cn.Open()
            Using tx = cn.BeginTransaction(), cmd = cn.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = script
                cmd.ExecuteNonQuery()
                tx.Commit()
            End Using
        End Using
    End Sub
End Class
