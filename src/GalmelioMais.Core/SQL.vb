Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Shared

''' <summary>
''' Runs SQL text on a database, given its connection string or its BdItem. The connection is
''' opened through DbProviderFactories, with the providerName of the host .config entry whose
''' connection string is the one given (System.Data.SqlClient when no entry names one). Values go
''' in as parameters: each SqlParameter the caller builds is copied into the provider's own.
''' </summary>
Public NotInheritable Class SQL

    Private Const DefaultProvider As String = "System.Data.SqlClient"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Stands for "no parameters" where a call wants one: Nothing, which Q and X skip.
    ''' </summary>
    Public Shared ReadOnly Property EmptyParam As SqlParameter
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' A parameter named name (the "@" is optional) holding value; Nothing is sent as NULL.
    ''' </summary>
    Public Shared Function Parameter(Of T)(name As String, value As T) As SqlParameter
        Return New SqlParameter(name, If(CObj(value), DBNull.Value))
    End Function

    ''' <summary>
    ''' The connection string of the database bd: the host .config entry named like its SubSonic
    ''' provider.
    ''' </summary>
    Public Shared Function GetConnectionString(bd As BdItem) As String
        Dim name As String = ProviderOf(bd)
        Dim entry As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(name)
        If entry Is Nothing Then
            Throw New ConfigurationErrorsException("The .config has no connection string named " & name & " (database " & bd.ToString & ").")
        End If
        Return entry.ConnectionString
    End Function

    ''' <summary>
    ''' The database (catalog) name of bd, as used to qualify a table of another database:
    ''' Initial Catalog or Database of its connection string, else the file name of its Data Source.
    ''' </summary>
    Public Shared Function GetBdName(bd As BdItem) As String
        Dim builder As New DbConnectionStringBuilder()
        builder.ConnectionString = GetConnectionString(bd)
        For Each key In {"Initial Catalog", "Database"}
            If builder.ContainsKey(key) Then Return CStr(builder(key))
        Next
        If builder.ContainsKey("Data Source") Then Return IO.Path.GetFileNameWithoutExtension(CStr(builder("Data Source")))
        Return ""
    End Function

    ''' <summary>
    ''' Runs sql and returns its first result set (an empty table for a statement that returns
    ''' none). Parameters may be given one by one, as arrays or as lists.
    ''' </summary>
    Public Shared Function Q(connectionString As String, sql As String, ParamArray parameters() As Object) As DataTable
        Dim factory As DbProviderFactory = FactoryFor(connectionString)
        Using conn As DbConnection = Open(factory, connectionString)
            Using cmd As DbCommand = Command(conn, sql, parameters)
                Dim dt As New DataTable()
                Dim adapter As DbDataAdapter = factory.CreateDataAdapter()
                If adapter IsNot Nothing Then
                    adapter.SelectCommand = cmd
                    adapter.Fill(dt)
                Else
                    Using reader As DbDataReader = cmd.ExecuteReader()
                        If reader.FieldCount > 0 Then dt.Load(reader)
                    End Using
                End If
                CopyBack(cmd, parameters)
                Return dt
            End Using
        End Using
    End Function

    Public Shared Function Q(bd As BdItem, sql As String, ParamArray parameters() As Object) As DataTable
        Return Q(GetConnectionString(bd), sql, parameters)
    End Function

    ''' <summary>
    ''' Executes sql and returns the number of rows it affected.
    ''' </summary>
    Public Shared Function X(connectionString As String, sql As String, ParamArray parameters() As Object) As Integer
        Return Execute(connectionString, sql, Nothing, parameters)
    End Function

    ''' <summary>
    ''' As X, waiting up to timeoutSeconds for the statement.
    ''' </summary>
    Public Shared Function X(connectionString As String, sql As String, timeoutSeconds As Integer, ParamArray parameters() As Object) As Integer
        Return Execute(connectionString, sql, timeoutSeconds, parameters)
    End Function

    Public Shared Function X(bd As BdItem, sql As String, ParamArray parameters() As Object) As Integer
        Return Execute(GetConnectionString(bd), sql, Nothing, parameters)
    End Function

    Private Shared Function Execute(connectionString As String, sql As String, timeoutSeconds As Integer?, parameters() As Object) As Integer
        Using conn As DbConnection = Open(FactoryFor(connectionString), connectionString)
            Using cmd As DbCommand = Command(conn, sql, parameters)
                If timeoutSeconds.HasValue Then cmd.CommandTimeout = timeoutSeconds.Value
                Dim n As Integer = cmd.ExecuteNonQuery()
                CopyBack(cmd, parameters)
                Return n
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The SubSonic provider whose database holds what bd names: the identification database for
    ''' Ident, the main one for every other item.
    ''' </summary>
    Private Shared Function ProviderOf(bd As BdItem) As String
        Select Case bd
            Case BdItem.Ident
                Return "SubSonicProviderIdentificacao"
            Case Else
                Return "SubSonicProvider"
        End Select
    End Function

    Private Shared Function FactoryFor(connectionString As String) As DbProviderFactory
        Dim providerName As String = DefaultProvider
        For Each entry As ConnectionStringSettings In ConfigurationManager.ConnectionStrings
            If entry.ConnectionString = connectionString AndAlso Not String.IsNullOrEmpty(entry.ProviderName) Then
                providerName = entry.ProviderName
                Exit For
            End If
        Next
        Return DbProviderFactories.GetFactory(providerName)
    End Function

    Private Shared Function Open(factory As DbProviderFactory, connectionString As String) As DbConnection
        Dim conn As DbConnection = factory.CreateConnection()
        Try
            conn.ConnectionString = connectionString
            conn.Open()
        Catch
            conn.Dispose()
            Throw
        End Try
        Return conn
    End Function

    Private Shared Function Command(conn As DbConnection, sql As String, parameters() As Object) As DbCommand
        Dim cmd As DbCommand = conn.CreateCommand()
        cmd.CommandText = sql
        For Each p As DbParameter In Flatten(parameters)
            Dim copy As DbParameter = cmd.CreateParameter()
            copy.ParameterName = If(p.ParameterName.StartsWith("@"), p.ParameterName, "@" & p.ParameterName)
            copy.Value = If(p.Value, DBNull.Value)
            copy.Direction = p.Direction
            If p.Size <> 0 Then copy.Size = p.Size
            cmd.Parameters.Add(copy)
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Hands output and return values back to the caller's parameters.
    ''' </summary>
    Private Shared Sub CopyBack(cmd As DbCommand, parameters() As Object)
        Dim i As Integer = 0
        For Each p As DbParameter In Flatten(parameters)
            If p.Direction <> ParameterDirection.Input Then p.Value = cmd.Parameters(i).Value
            i += 1
        Next
    End Sub

    Private Shared Iterator Function Flatten(items As IEnumerable) As IEnumerable(Of DbParameter)
        If items Is Nothing Then Return
        For Each item In items
            If TypeOf item Is DbParameter Then
                Yield DirectCast(item, DbParameter)
            ElseIf TypeOf item Is IEnumerable AndAlso Not TypeOf item Is String Then
                For Each inner In Flatten(DirectCast(item, IEnumerable))
                    Yield inner
                Next
            End If
        Next
    End Function

End Class
