' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The older query object the generated controllers and collections use: one table, WHERE
' conditions joined by AND, an optional TOP and ORDER BY, run through the table's provider.

Namespace Global.SubSonic

    Public Enum Comparison
        Equals
        NotEquals
        [Like]
        NotLike
        GreaterThan
        GreaterOrEquals
        LessThan
        LessOrEquals
        [Is]
        [IsNot]
        [In]
        NotIn
    End Enum

    ''' <summary>One condition of a Query or of an ActiveList: column, comparison and value.</summary>
    <Serializable>
    Public Class Where
        Public Property TableName As String
        Public Property ColumnName As String
        Public Property Comparison As Comparison = Comparison.Equals
        Public Property ParameterValue As Object

        Public Sub New(columnName As String, comparison As Comparison, value As Object)
            Me.ColumnName = columnName
            Me.Comparison = comparison
            Me.ParameterValue = value
        End Sub
    End Class

    Public Class Query

        Private ReadOnly _schema As TableSchema.Table
        Private ReadOnly _wheres As New List(Of Where)
        Private ReadOnly _orders As New List(Of String)

        Public Sub New(table As TableSchema.Table)
            _schema = table
        End Sub

        Public Property Top As String

        Public Function AddWhere(columnName As String, paramValue As Object) As Query
            Return AddWhere(New Where(columnName, Comparison.Equals, paramValue))
        End Function

        Public Function AddWhere(w As Where) As Query
            _wheres.Add(w)
            Return Me
        End Function

        Public Function WHERE(columnName As String, paramValue As Object) As Query
            Return AddWhere(columnName, paramValue)
        End Function

        Public Function OrderDesc(columnName As String) As Query
            _orders.Add("[" & columnName & "] DESC")
            Return Me
        End Function

        Private Function BuildWhere(cmd As QueryCommand) As String
            If _wheres.Count = 0 Then Return ""
            Dim parts As New List(Of String)
            For Each w In _wheres
                parts.Add(SqlBuilder.Condition("[" & w.ColumnName & "]", w.Comparison, w.ParameterValue, Nothing, cmd))
            Next
            ' Conditions are only joined with AND, while SubSonic 2's Query can also join them
            ' with OR.
            Return " WHERE " & String.Join(" AND ", parts)
        End Function

        Private Function BuildSelectCommand() As QueryCommand
            Dim cmd As New QueryCommand("", _schema.Provider.Name)
            ' The SQL is always in SQL Server form (TOP, bracketed names), whatever the provider;
            ' SubSonic 2 lets each provider build its own syntax.
            Dim sql = "SELECT " & If(String.IsNullOrEmpty(Top), "", "TOP " & CInt(Top) & " ") &
                "* FROM " & _schema.QualifiedName & BuildWhere(cmd)
            If _orders.Count > 0 Then sql &= " ORDER BY " & String.Join(", ", _orders)
            cmd.CommandSql = sql
            Return cmd
        End Function

        Public Function ExecuteReader() As IDataReader
            Return _schema.Provider.ExecuteReader(BuildSelectCommand())
        End Function

    End Class

End Namespace
