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

    Private _connectionString As String

    ''' <summary>The connection string as given. SQLite opens the file in WAL mode, which lets one
    ''' connection write while others hold readers open, as they may under SQL Server (Mono.Data.Sqlite
    ''' sets the journal back to Delete on each open unless the string names it), doesn't wait for
    ''' each write to reach the disk (these databases are made afresh for each run), and keeps closed
    ''' connections in a pool, as SQL Server's client does.</summary>
    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = value
            Inner.ConnectionString = value & ";Journal Mode=WAL;Synchronous=Off;Pooling=True"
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
        ' A writer waits for another as it would under SQL Server.
        Using c = Inner.CreateCommand()
            c.CommandText = "PRAGMA busy_timeout = 30000"
            c.ExecuteNonQuery()
        End Using
    End Sub

    Private _dateColumns As HashSet(Of String)
    Private ReadOnly _attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>The SQLite file that a connection string names.</summary>
    Friend Shared Function FileOf(connectionString As String) As String
        Dim builder As New DbConnectionStringBuilder() With {.ConnectionString = connectionString}
        Return CStr(builder("Data Source")).Replace("|DataDirectory|", CStr(AppDomain.CurrentDomain.GetData("DataDirectory")))
    End Function

    ''' <summary>Attaches the database called name, the file of that name beside this one, as SQL Server
    ''' reaches another database of the same server by its name.</summary>
    Friend Sub Attach(name As String)
        If _attached.Contains(name) Then Return
        Dim file = FileOf(ConnectionString)
        Using c = Inner.CreateCommand()
            ' A connection from the pool may have it attached already.
            c.CommandText = "SELECT COUNT(*) FROM pragma_database_list WHERE name = @name"
            c.Parameters.Add(New SqliteParameter("@name", name))
            If Convert.ToInt64(c.ExecuteScalar()) > 0 Then
                _attached.Add(name)
                Return
            End If
        End Using
        Using c = Inner.CreateCommand()
            c.CommandText = "ATTACH DATABASE @file AS [" & name & "]"
            c.Parameters.Add(New SqliteParameter("@file", IO.Path.Combine(IO.Path.GetDirectoryName(file), name & IO.Path.GetExtension(file))))
            c.ExecuteNonQuery()
        End Using
        _attached.Add(name)
    End Sub

    ''' <summary>Whether some table of this database declares a column of that name as a date.</summary>
    Friend Function IsDateColumn(name As String) As Boolean
        If _dateColumns Is Nothing Then
            _dateColumns = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using c = Inner.CreateCommand()
                c.CommandText = "SELECT DISTINCT p.name FROM sqlite_master m JOIN pragma_table_info(m.name) p " &
                                "WHERE m.type = 'table' AND upper(p.type) IN ('DATETIME', 'DATE', 'SMALLDATETIME', 'DATETIME2')"
                Using r = c.ExecuteReader()
                    While r.Read()
                        _dateColumns.Add(r.GetString(0))
                    End While
                End Using
            End Using
        End If
        Return _dateColumns.Contains(name)
    End Function

    ''' <summary>The type that table declares for column (INTEGER as INT) or, where no table of that name
    ''' has the column (table is an alias, or Nothing), the one type that every table with it declares.</summary>
    Friend Function ColumnType(table As String, column As String) As String
        Dim types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using c = Inner.CreateCommand()
            c.CommandText = "SELECT m.name, replace(upper(p.type), 'INTEGER', 'INT') FROM sqlite_master m JOIN pragma_table_info(m.name) p " &
                            "WHERE m.type = 'table' AND p.name = @column COLLATE NOCASE AND p.type <> ''"
            c.Parameters.Add(New SqliteParameter("@column", column))
            Using r = c.ExecuteReader()
                While r.Read()
                    types(r.GetString(0)) = r.GetString(1)
                End While
            End Using
        End Using
        If table IsNot Nothing AndAlso types.ContainsKey(table) Then Return types(table)
        Return If(types.Values.Distinct().Count() = 1, types.Values.First(), Nothing)
    End Function

    ''' <summary>The columns of table, in order, beside its IDENTITY column (an INTEGER PRIMARY KEY
    ''' AUTOINCREMENT here); none where it has no IDENTITY column.</summary>
    Friend Function ColumnsBesideIdentity(table As String) As List(Of String)
        Return TextsOfTable("SELECT p.name FROM sqlite_master m JOIN pragma_table_info(m.name) p " &
                            "WHERE m.type = 'table' AND m.name = @table COLLATE NOCASE AND upper(m.sql) LIKE '%AUTOINCREMENT%' " &
                            "AND NOT (p.pk = 1 AND upper(p.type) = 'INTEGER') ORDER BY p.cid", table)
    End Function

    ''' <summary>The CREATE TABLE statement of table, then those of its indexes; empty where there is no such table.</summary>
    Friend Function TableSql(table As String) As List(Of String)
        Return TextsOfTable("SELECT sql FROM sqlite_master WHERE tbl_name = @table COLLATE NOCASE AND type IN ('table', 'index') AND sql IS NOT NULL ORDER BY type = 'table' DESC", table)
    End Function

    ''' <summary>The first column of each row that query, given table as @table, returns.</summary>
    Private Function TextsOfTable(query As String, table As String) As List(Of String)
        Dim result As New List(Of String)
        Using c = Inner.CreateCommand()
            c.CommandText = query
            c.Parameters.Add(New SqliteParameter("@table", table))
            Using r = c.ExecuteReader()
                While r.Read()
                    result.Add(r.GetString(0))
                End While
            End Using
        End Using
        Return result
    End Function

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
