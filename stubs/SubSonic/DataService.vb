' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' DataService finds the providers named in the SubSonicService section; a DataProvider opens its
' connections through DbProviderFactories with the providerName of its connection string.
Imports System.Configuration
Imports System.Data.Common

Namespace Global.SubSonic

    Public Class DataService

        Private Shared _providers As DataProviderCollection
        Private Shared _defaultName As String
        Private Shared ReadOnly _lock As New Object()

        Private Shared Sub LoadProviders()
            SyncLock _lock
                If _providers IsNot Nothing Then Return
                Dim list As New DataProviderCollection()
                Dim section = TryCast(ConfigurationManager.GetSection("SubSonicService"), SubSonicSection)
                If section IsNot Nothing Then
                    For Each p As ProviderElement In section.Providers
                        ' Extra attributes such as type are ignored, so every provider becomes
                        ' this stub's single DataProvider class and talks to its database through
                        ' DbProviderFactories; SubSonic 2 instead creates the provider class that
                        ' the type attribute names.
                        list.Add(New DataProvider(p.Name, If(String.IsNullOrEmpty(p.ConnectionStringName), p.Name, p.ConnectionStringName)))
                    Next
                    _defaultName = section.DefaultProvider
                End If
                If String.IsNullOrEmpty(_defaultName) AndAlso list.Count > 0 Then _defaultName = list(0).Name
                _providers = list
            End SyncLock
        End Sub

        Public Shared ReadOnly Property Providers As DataProviderCollection
            Get
                LoadProviders()
                Return _providers
            End Get
        End Property

        ''' <summary>The provider named in defaultProvider, else the first one listed.</summary>
        Public Shared ReadOnly Property Provider As DataProvider
            Get
                LoadProviders()
                Return GetInstance(_defaultName)
            End Get
        End Property

        Public Shared Function GetInstance(providerName As String) As DataProvider
            Dim p = Providers(providerName)
            If p Is Nothing Then Throw New ConfigurationErrorsException("SubSonicService has no provider named '" & providerName & "'.")
            Return p
        End Function

        Public Shared Function GetSchema(tableName As String, providerName As String) As TableSchema.Table
            Return GetInstance(providerName).GetTableSchema(tableName)
        End Function

    End Class

    Public Class DataProviderCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, DataProvider)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(item As DataProvider) As String
            Return item.Name
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As DataProvider
            Get
                If name Is Nothing OrElse Not Contains(name) Then Return Nothing
                Return MyBase.Item(name)
            End Get
        End Property
    End Class

    Public Class DataProvider

        Private ReadOnly _schemas As New Dictionary(Of String, TableSchema.Table)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(name As String, connectionStringName As String)
            Me.Name = name
            Me.ConnectionStringName = connectionStringName
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ConnectionStringName As String

        Private ReadOnly Property Settings As ConnectionStringSettings
            Get
                Dim cs = ConfigurationManager.ConnectionStrings(ConnectionStringName)
                If cs Is Nothing Then Throw New ConfigurationErrorsException("No connection string named '" & ConnectionStringName & "' for provider '" & Name & "'.")
                Return cs
            End Get
        End Property

        Public ReadOnly Property DefaultConnectionString As String
            Get
                Return Settings.ConnectionString
            End Get
        End Property

        Private ReadOnly Property Factory As DbProviderFactory
            Get
                Dim invariant = Settings.ProviderName
                If String.IsNullOrEmpty(invariant) Then invariant = "System.Data.SqlClient"
                Return DbProviderFactories.GetFactory(invariant)
            End Get
        End Property

        Private Function CreateConnection() As DbConnection
            Dim cn = Factory.CreateConnection()
            cn.ConnectionString = DefaultConnectionString
            Return cn
        End Function

        Public Sub AddSchema(tableName As String, schema As TableSchema.Table)
            SyncLock _schemas
                _schemas(tableName) = schema
            End SyncLock
        End Sub

        ''' <summary>
        ''' The schema a record class registered, else the table's columns read from the database.
        ''' </summary>
        Friend Function GetTableSchema(tableName As String) As TableSchema.Table
            SyncLock _schemas
                If _schemas.ContainsKey(tableName) Then Return _schemas(tableName)
            End SyncLock
            RegisterRecordSchemas()
            SyncLock _schemas
                If _schemas.ContainsKey(tableName) Then Return _schemas(tableName)
            End SyncLock
            Dim tbl As New TableSchema.Table(tableName, TableType.Table, Me)
            tbl.Columns = New TableSchema.TableColumnCollection()
            ' The columns read from INFORMATION_SCHEMA here never get a primary key or identity
            ' flag, unlike SubSonic 2's SQL Server provider, which reads both. Only a schema that
            ' a record class registers carries its keys.
            Dim cmd As New QueryCommand("SELECT COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, IS_NULLABLE, COLUMN_DEFAULT, TABLE_SCHEMA FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @tableName ORDER BY ORDINAL_POSITION", Name)
            cmd.AddParameter("@tableName", tableName, DbType.String)
            Using rdr = ExecuteReader(cmd)
                While rdr.Read()
                    Dim col As New TableSchema.TableColumn(tbl)
                    col.ColumnName = CStr(rdr("COLUMN_NAME"))
                    col.DataType = SqlTypeToDbType(CStr(rdr("DATA_TYPE")))
                    If Not IsDBNull(rdr("CHARACTER_MAXIMUM_LENGTH")) Then col.MaxLength = CInt(rdr("CHARACTER_MAXIMUM_LENGTH"))
                    col.IsNullable = String.Equals(CStr(rdr("IS_NULLABLE")), "YES", StringComparison.OrdinalIgnoreCase)
                    If Not IsDBNull(rdr("COLUMN_DEFAULT")) Then col.DefaultSetting = CStr(rdr("COLUMN_DEFAULT"))
                    If Not IsDBNull(rdr("TABLE_SCHEMA")) Then tbl.SchemaName = CStr(rdr("TABLE_SCHEMA"))
                    tbl.Columns.Add(col)
                End While
            End Using
            If tbl.Columns.Count > 0 Then AddSchema(tableName, tbl)
            Return tbl
        End Function

        Private Shared ReadOnly _registerLock As New Object()
        Private Shared _recordsRegistered As Boolean

        ''' <summary>
        ''' Has each record class of the loaded assemblies build its schema, which it adds to its
        ''' provider: a table's schema by name is then the one its class declares, keys included.
        ''' </summary>
        Private Shared Sub RegisterRecordSchemas()
            SyncLock _registerLock
                If _recordsRegistered Then Return
                _recordsRegistered = True
                For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                    If asm.IsDynamic OrElse Not asm.GetReferencedAssemblies().Any(Function(n) n.Name = "SubSonic") Then Continue For
                    Dim types As Type()
                    Try
                        types = asm.GetTypes()
                    Catch ex As Reflection.ReflectionTypeLoadException
                        types = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                    End Try
                    For Each t In types
                        Dim b = t.BaseType
                        While b IsNot Nothing AndAlso Not (b.IsGenericType AndAlso b.GetGenericTypeDefinition() Is GetType(RecordBase(Of )))
                            b = b.BaseType
                        End While
                        If b Is Nothing OrElse t.IsAbstract OrElse b.GetGenericArguments()(0) IsNot t Then Continue For
                        Try
                            b.GetProperty("TableSchemaOfT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing, Nothing)
                        Catch ex As Exception
                            ' A class whose schema can't be built here (its provider isn't configured) is left out.
                        End Try
                    Next
                Next
            End SyncLock
        End Sub

        Private Shared Function SqlTypeToDbType(sqlType As String) As DbType
            Select Case sqlType.ToLowerInvariant()
                Case "int" : Return DbType.Int32
                Case "bigint" : Return DbType.Int64
                Case "smallint" : Return DbType.Int16
                Case "tinyint" : Return DbType.Byte
                Case "bit" : Return DbType.Boolean
                Case "decimal", "numeric", "money", "smallmoney" : Return DbType.Decimal
                Case "float" : Return DbType.Double
                Case "real" : Return DbType.Single
                Case "datetime", "smalldatetime", "date", "datetime2" : Return DbType.DateTime
                Case "time" : Return DbType.Time
                Case "uniqueidentifier" : Return DbType.Guid
                Case "varchar", "char", "text" : Return DbType.AnsiString
                Case "binary", "varbinary", "image", "timestamp" : Return DbType.Binary
                Case Else : Return DbType.String
            End Select
        End Function

#Region "Running commands"

        Private Function BuildCommand(qc As QueryCommand, cn As DbConnection) As DbCommand
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = qc.CommandSql
            cmd.CommandType = qc.CommandType
            For Each qp In qc.Parameters
                Dim p = cmd.CreateParameter()
                p.ParameterName = qp.ParameterName
                p.Direction = qp.Mode
                If qp.DataType.HasValue Then p.DbType = qp.DataType.Value
                If qp.Size > 0 Then p.Size = qp.Size
                p.Value = If(qp.ParameterValue Is Nothing, DBNull.Value, qp.ParameterValue)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        ''' <summary>The reader closes its connection when it is closed.</summary>
        Friend Function ExecuteReader(qc As QueryCommand) As IDataReader
            Dim cn = CreateConnection()
            Try
                cn.Open()
                Return BuildCommand(qc, cn).ExecuteReader(CommandBehavior.CloseConnection)
            Catch
                cn.Dispose()
                Throw
            End Try
        End Function

        Friend Function ExecuteScalar(qc As QueryCommand) As Object
            Using cn = CreateConnection()
                cn.Open()
                Return BuildCommand(qc, cn).ExecuteScalar()
            End Using
        End Function

        Friend Function ExecuteQuery(qc As QueryCommand) As Integer
            Using cn = CreateConnection()
                cn.Open()
                Return BuildCommand(qc, cn).ExecuteNonQuery()
            End Using
        End Function

        Friend Function GetDataSet(qc As QueryCommand) As DataSet
            Dim ds As New DataSet()
            Using cn = CreateConnection()
                cn.Open()
                Using rdr = BuildCommand(qc, cn).ExecuteReader()
                    Do
                        ds.Tables.Add(ReadTable(rdr))
                    Loop While rdr.NextResult()
                End Using
            End Using
            Return ds
        End Function

        ''' <summary>Copies one result into a DataTable, its columns typed from the reader.</summary>
        Private Shared Function ReadTable(rdr As IDataReader) As DataTable
            Dim dt As New DataTable()
            For i = 0 To rdr.FieldCount - 1
                Dim name = rdr.GetName(i)
                Dim unique = name
                Dim n = 1
                While dt.Columns.Contains(unique)
                    unique = name & n
                    n += 1
                End While
                dt.Columns.Add(unique, If(rdr.GetFieldType(i), GetType(Object)))
            Next
            Dim values(rdr.FieldCount - 1) As Object
            While rdr.Read()
                rdr.GetValues(values)
                For i = 0 To values.Length - 1
                    Dim t = dt.Columns(i).DataType
                    If values(i) IsNot DBNull.Value AndAlso t IsNot GetType(Object) AndAlso Not t.IsInstanceOfType(values(i)) Then
                        values(i) = Utilities.Utility.ChangeType(values(i), t)
                    End If
                Next
                dt.Rows.Add(values)
            End While
            Return dt
        End Function

#End Region

    End Class

End Namespace
