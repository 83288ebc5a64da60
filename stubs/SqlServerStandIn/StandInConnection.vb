' SQL Server stand-in over SQLite: a connection whose "Data Source" names a SQLite file, handed on to
' Mono.Data.Sqlite. Dates are kept as ISO 8601 text, so comparisons and ORDER BY work on them.
Public Class StandInConnection
    Inherits DbConnection

    Friend ReadOnly Inner As New SqliteConnection()

    Shared Sub New()
        TSqlFunctions.Register()
    End Sub

    Public Sub New()
    End Sub

    Public Sub New(connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    Public Overrides Property ConnectionString As String
        Get
            Return Inner.ConnectionString
        End Get
        Set(value As String)
            Inner.ConnectionString = value
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return Inner.Database
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return Inner.DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

    Public Overrides Sub Open()
        Inner.Open()
        ' Mono.Data.Sqlite sets journal_mode=Delete on open. WAL lets one connection write while others
        ' hold readers open, as they may under SQL Server; a writer waits for another as it would there.
        Using c = Inner.CreateCommand()
            c.CommandText = "PRAGMA journal_mode = WAL; PRAGMA busy_timeout = 30000"
            c.ExecuteNonQuery()
        End Using
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Inner.ChangeDatabase(databaseName)
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Return New StandInTransaction(Me, Inner.BeginTransaction())
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New StandInCommand() With {.Connection = Me}
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

''' <summary>SQL Server stand-in over SQLite: a transaction on a StandInConnection.</summary>
Public Class StandInTransaction
    Inherits DbTransaction

    Private ReadOnly _connection As StandInConnection
    Friend ReadOnly Inner As SqliteTransaction

    Friend Sub New(connection As StandInConnection, inner As SqliteTransaction)
        _connection = connection
        Me.Inner = inner
    End Sub

    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
    End Property

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property

    Public Overrides Sub Commit()
        Inner.Commit()
    End Sub

    Public Overrides Sub Rollback()
        Inner.Rollback()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
