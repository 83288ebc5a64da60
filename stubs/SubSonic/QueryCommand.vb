' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' A SQL statement (or stored procedure name) with its parameters, for one provider; and the
' stored procedure wrapper that the generated SPs classes build.

Namespace Global.SubSonic

    Public Class QueryParameter
        Public Property ParameterName As String
        Public Property ParameterValue As Object
        Public Property DataType As DbType?
        Public Property Size As Integer
        Public Property Mode As ParameterDirection = ParameterDirection.Input
    End Class

    Public Class QueryParameterCollection
        Inherits List(Of QueryParameter)

        Default Public Overloads ReadOnly Property Item(parameterName As String) As QueryParameter
            Get
                Return Me.FirstOrDefault(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class QueryCommand

        Public Sub New(sql As String, providerName As String)
            CommandSql = sql
            Me.ProviderName = providerName
        End Sub

        Public Property CommandSql As String
        Public Property ProviderName As String
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New QueryParameterCollection()

        Public Sub AddParameter(parameterName As String, parameterValue As Object, dataType As DbType)
            AddParam(parameterName, parameterValue, dataType, ParameterDirection.Input, 0)
        End Sub

        ''' <summary>The generated SPs wrappers pass precision and scale; they need no handling here.</summary>
        Public Sub AddParameter(parameterName As String, parameterValue As Object, dataType As DbType, precision As Integer?, scale As Integer?)
            AddParam(parameterName, parameterValue, dataType, ParameterDirection.Input, 0)
        End Sub

        Private Sub AddParam(parameterName As String, parameterValue As Object, dataType As DbType?, mode As ParameterDirection, size As Integer)
            Parameters.Add(New QueryParameter With {.ParameterName = parameterName, .ParameterValue = parameterValue, .DataType = dataType, .Mode = mode, .Size = size})
        End Sub

        ''' <summary>Adds the next positional parameter (@p0, @p1 ...) and returns its name.</summary>
        Friend Function NewParameter(value As Object, Optional dataType As DbType? = Nothing) As String
            Dim name = "@p" & Parameters.Count
            AddParam(name, value, dataType, ParameterDirection.Input, 0)
            Return name
        End Function

        Public Sub AddOutputParameter(parameterName As String, dataType As DbType)
            AddParam(parameterName, DBNull.Value, dataType, ParameterDirection.Output, If(dataType = DbType.String OrElse dataType = DbType.AnsiString, 4000, 0))
        End Sub

    End Class

    Public Class StoredProcedure

        Public Sub New(spName As String, provider As DataProvider, schemaName As String)
            Command = New QueryCommand(If(String.IsNullOrEmpty(schemaName), "", "[" & schemaName & "].") & "[" & spName & "]", provider.Name)
            Command.CommandType = CommandType.StoredProcedure
        End Sub

        Public ReadOnly Property Command As QueryCommand

    End Class

End Namespace
