' Stand-in for SisoDb, written for this project: only the members that BriteRix calls. Each
' document is kept as ServiceStack.Text JSON in one table, SisoDocuments, of the database that the
' connection string names, keyed by its type's name and its Id; queries read the documents of a
' type and evaluate the predicate over them.
Imports System.Configuration
Imports System.Data.Common
Imports System.Linq.Expressions
Imports ServiceStack.Text

Public Interface ISisoDatabase
    ReadOnly Property Maintenance As SisoDatabaseMaintenance
    Function BeginSession() As ISession
    ''' <summary>Creates the documents' table in an existing database when it lacks one.</summary>
    Sub InitializeExisting()
End Interface

Public Interface ISession
    Inherits IDisposable
    Function Query(Of T As Class)() As SisoQueryable(Of T)
    ''' <summary>Stores a new document and gives it the next Id of its type.</summary>
    Sub Insert(Of T As Class)(item As T)
    Sub Update(Of T As Class)(item As T)
End Interface

''' <summary>The stored documents of one type; Count, First and the rest come from LINQ.</summary>
Public Class SisoQueryable(Of T)
    Implements IEnumerable(Of T)

    Private ReadOnly Items As IEnumerable(Of T)

    Friend Sub New(items As IEnumerable(Of T))
        Me.Items = items
    End Sub

    Public Function Where(predicate As Expression(Of Func(Of T, Boolean))) As SisoQueryable(Of T)
        ' The predicate is compiled and run in memory over documents already loaded for the type,
        ' whereas SisoDb turns the expression into SQL.
        Return New SisoQueryable(Of T)(Items.Where(predicate.Compile()).ToList())
    End Function

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return Items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class SisoDatabaseMaintenance

    Private ReadOnly Db As SisoDatabase

    Friend Sub New(db As SisoDatabase)
        Me.Db = db
    End Sub

    ''' <summary>Deletes every stored document.</summary>
    Public Sub Reset()
        Using cn = Db.Open()
            Db.Execute(cn, "DELETE FROM [dbo].[SisoDocuments]")
        End Using
    End Sub
End Class

Friend Class SisoDatabase
    Implements ISisoDatabase

    Private ReadOnly ConnectionString As String
    Private ReadOnly Factory As DbProviderFactory
    Private ReadOnly _maintenance As SisoDatabaseMaintenance

    ''' <summary>
    ''' The provider is the one of the .config entry holding this connection string, else SQL Server's.
    ''' </summary>
    Friend Sub New(connectionString As String)
        Me.ConnectionString = connectionString
        Dim providerName = "System.Data.SqlClient"
        For Each cs As ConnectionStringSettings In ConfigurationManager.ConnectionStrings
            If cs.ConnectionString = connectionString AndAlso Not String.IsNullOrEmpty(cs.ProviderName) Then
                providerName = cs.ProviderName
                Exit For
            End If
        Next
        Factory = DbProviderFactories.GetFactory(providerName)
        _maintenance = New SisoDatabaseMaintenance(Me)
    End Sub

    Public ReadOnly Property Maintenance As SisoDatabaseMaintenance Implements ISisoDatabase.Maintenance
        Get
            Return _maintenance
        End Get
    End Property

    Public Function BeginSession() As ISession Implements ISisoDatabase.BeginSession
        Return New SisoSession(Me)
    End Function

    Public Sub InitializeExisting() Implements ISisoDatabase.InitializeExisting
        Using cn = Open()
            Execute(cn, "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @table) " &
                    "CREATE TABLE [dbo].[SisoDocuments] ([StructureName] NVARCHAR(200) NOT NULL, [StructureId] INT NOT NULL, [Json] NVARCHAR(MAX) NOT NULL, PRIMARY KEY ([StructureName], [StructureId]))",
                    "@table", "SisoDocuments")
        End Using
    End Sub

    Friend Function Open() As DbConnection
        Dim cn = Factory.CreateConnection()
        cn.ConnectionString = ConnectionString
        cn.Open()
        Return cn
    End Function

    Friend Function Command(cn As DbConnection, sql As String, ParamArray parameters() As Object) As DbCommand
        Dim cmd = cn.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To parameters.Length - 1 Step 2
            Dim p = cmd.CreateParameter()
            p.ParameterName = CStr(parameters(i))
            p.Value = parameters(i + 1)
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    Friend Sub Execute(cn As DbConnection, sql As String, ParamArray parameters() As Object)
        Using cmd = Command(cn, sql, parameters)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class

Friend Class SisoSession
    Implements ISession

    Private ReadOnly Db As SisoDatabase
    Private ReadOnly Connection As DbConnection

    Friend Sub New(db As SisoDatabase)
        Me.Db = db
        Connection = db.Open()
    End Sub

    Public Function Query(Of T As Class)() As SisoQueryable(Of T) Implements ISession.Query
        Dim docs As New List(Of T)
        Using cmd = Db.Command(Connection, "SELECT [Json] FROM [dbo].[SisoDocuments] WHERE [StructureName] = @name ORDER BY [StructureId]", "@name", GetType(T).Name)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    docs.Add(JsonSerializer.DeserializeFromString(Of T)(rd.GetString(0)))
                End While
            End Using
        End Using
        Return New SisoQueryable(Of T)(docs)
    End Function

    Public Sub Insert(Of T As Class)(item As T) Implements ISession.Insert
        Dim name = GetType(T).Name
        Dim last As Object
        Using cmd = Db.Command(Connection, "SELECT MAX([StructureId]) FROM [dbo].[SisoDocuments] WHERE [StructureName] = @name", "@name", name)
            last = cmd.ExecuteScalar()
        End Using
        ' Only an integer property named Id is handled: the next Id is the type's highest stored
        ' Id plus one (1 when the type has none), whereas SisoDb also supports Guid and string
        ' Ids.
        Dim id = If(last Is Nothing OrElse IsDBNull(last), 0, CInt(last)) + 1
        IdProperty(Of T).SetValue(item, id)
        Db.Execute(Connection, "INSERT INTO [dbo].[SisoDocuments] ([StructureName], [StructureId], [Json]) VALUES (@name, @id, @json)",
                   "@name", name, "@id", id, "@json", JsonSerializer.SerializeToString(item))
    End Sub

    Public Sub Update(Of T As Class)(item As T) Implements ISession.Update
        Db.Execute(Connection, "UPDATE [dbo].[SisoDocuments] SET [Json] = @json WHERE [StructureName] = @name AND [StructureId] = @id",
                   "@json", JsonSerializer.SerializeToString(item), "@name", GetType(T).Name, "@id", CInt(IdProperty(Of T).GetValue(item)))
    End Sub

    Private Shared Function IdProperty(Of T)() As Reflection.PropertyInfo
        Return GetType(T).GetProperty("Id")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Connection.Dispose()
    End Sub
End Class
