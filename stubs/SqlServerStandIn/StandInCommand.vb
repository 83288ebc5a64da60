' SQL Server stand-in over SQLite: a command that takes T-SQL, has TSqlTranslator turn it into SQLite
' statements (IF [NOT] EXISTS blocks and GO batches run step by step) and runs them through
' Mono.Data.Sqlite. @name parameters pass through; a name without "@" gets one.
Public Class StandInCommand
    Inherits DbCommand

    Private _connection As StandInConnection
    Private _transaction As StandInTransaction
    Private ReadOnly _parameterHolder As New SqliteCommand()

    Public Overrides Property CommandText As String
    Public Overrides Property CommandTimeout As Integer = 30
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
        Set(value As DbConnection)
            _connection = DirectCast(value, StandInConnection)
        End Set
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return _transaction
        End Get
        Set(value As DbTransaction)
            _transaction = DirectCast(value, StandInTransaction)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _parameterHolder.Parameters
        End Get
    End Property

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New SqliteParameter()
    End Function

    ''' <summary>
    ''' Does nothing here, whereas SqlCommand.Prepare prepares the statement on the server.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    ''' <summary>
    ''' Does nothing, so a running command can't be stopped, whereas SqlCommand.Cancel tries to
    ''' cancel it.
    ''' </summary>
    Public Overrides Sub Cancel()
    End Sub

    Private Function Steps() As List(Of TSqlStep)
        If CommandType = CommandType.StoredProcedure Then
            Throw New NotSupportedException("SQL Server stand-in: stored procedures don't run on SQLite (" & CommandText & ")")
        End If
        Dim result = TSqlTranslator.Translate(CommandText, AddressOf _connection.IsDateColumn,
                                               IO.Path.GetFileNameWithoutExtension(StandInConnection.FileOf(_connection.ConnectionString)), _connection)
        For Each name In TSqlTranslator.Databases
            _connection.Attach(name)
        Next
        Return result
    End Function

    Private Function Inner(sql As String) As SqliteCommand
        Dim c = _connection.Inner.CreateCommand()
        c.CommandText = sql
        c.CommandTimeout = CommandTimeout
        If _transaction IsNot Nothing Then c.Transaction = _transaction.Inner
        For Each p As DbParameter In _parameterHolder.Parameters
            Dim name = p.ParameterName
            If Not name.StartsWith("@", StringComparison.Ordinal) AndAlso Not name.StartsWith(":", StringComparison.Ordinal) AndAlso Not name.StartsWith("$", StringComparison.Ordinal) Then name = "@" & name
            Dim q As New SqliteParameter(name, If(p.Value, DBNull.Value))
            If TypeOf q.Value Is Boolean Then q.Value = If(CBool(q.Value), 1, 0)
            ' SQL Server's unambiguous 'yyyyMMdd HH:mm:ss.fff', which it converts for a datetime column,
            ' is kept in the form that dates are kept here.
            If TypeOf q.Value Is String AndAlso Text.RegularExpressions.Regex.IsMatch(CStr(q.Value), "^\d{8} \d\d:\d\d") Then
                q.Value = TSqlTranslator.DateLiteral("'" & CStr(q.Value) & "'").Trim("'"c)
            End If
            c.Parameters.Add(q)
        Next
        Return c
    End Function

    Private Function Run(steps As List(Of TSqlStep)) As Integer
        Dim n = 0
        For Each s In steps
            If s.Condition Is Nothing Then
                Using c = Inner(s.Sql)
                    n += c.ExecuteNonQuery()
                End Using
            Else
                Dim holds As Boolean
                Using c = Inner(s.Condition)
                    holds = Convert.ToInt64(c.ExecuteScalar()) <> 0
                End Using
                n += Run(If(holds, s.ThenSteps, s.ElseSteps))
            End If
        Next
        Return n
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return Run(Steps())
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using r = ExecuteDbDataReader(CommandBehavior.Default)
            If r.Read() Then Return r.GetValue(0)
            Return Nothing
        End Using
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Dim all = Steps()
        ' If any step is an IF block, every step runs as a non-query and the reader gets only this
        ' empty result, so a SELECT in such a batch returns no rows, unlike SQL Server, which
        ' returns each.
        Dim sql = "SELECT 0 WHERE 0"
        Dim types As List(Of Type()) = Nothing
        If all.All(Function(s) s.Condition Is Nothing) Then
            ' One SQLite command: each SELECT in it gives a result set, as in a T-SQL batch.
            If all.Count > 0 Then sql = String.Join(";" & vbLf, all.Select(Function(s) s.Sql))
            types = TSqlTranslator.SelectTypes
        Else
            Run(all)
        End If
        Dim c = Inner(sql)
        ' Only CloseConnection passes on; flags such as SingleRow or SchemaOnly, which SqlCommand
        ' honours, are dropped.
        Return New StandInDataReader(c.ExecuteReader(behavior And CommandBehavior.CloseConnection), c, types)
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _parameterHolder.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
