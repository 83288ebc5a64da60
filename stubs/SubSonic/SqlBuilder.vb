' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' SQL Server text shared by the queries and the records: conditions, INSERT and UPDATE.
Imports System.Collections

Namespace Global.SubSonic

    Friend Module SqlBuilder

        ''' <summary>True for a plain identifier such as Fk_Turma (no brackets, dots, spaces or calls).</summary>
        Public Function IsBareName(name As String) As Boolean
            Return Text.RegularExpressions.Regex.IsMatch(name, "^[A-Za-z_][A-Za-z0-9_]*$")
        End Function

        ''' <summary>The values of an In(...) list: arrays and lists given as one argument are opened.</summary>
        Public Function Flatten(vals As Object()) As List(Of Object)
            Dim result As New List(Of Object)
            For Each v In vals
                If TypeOf v Is IEnumerable AndAlso Not TypeOf v Is String Then
                    For Each x In CType(v, IEnumerable)
                        result.Add(x)
                    Next
                Else
                    result.Add(v)
                End If
            Next
            Return result
        End Function

        Public Function Condition(column As String, comp As Comparison, value As Object, owner As SqlQuery, cmd As QueryCommand) As String
            If value Is DBNull.Value Then value = Nothing
            Select Case comp
                Case Comparison.Is
                    Return column & " IS NULL"
                Case Comparison.IsNot
                    Return column & " IS NOT NULL"
                Case Comparison.In, Comparison.NotIn
                    Dim op = If(comp = Comparison.In, " IN ", " NOT IN ")
                    If TypeOf value Is SqlQuery Then
                        Dim inner = CType(value, SqlQuery).BuildCommand()
                        Dim sql = inner.CommandSql
                        ' The sub-select's parameters are renamed into this command.
                        For Each p In inner.Parameters.OrderByDescending(Function(x) x.ParameterName.Length)
                            sql = sql.Replace(p.ParameterName, cmd.NewParameter(p.ParameterValue))
                        Next
                        Return column & op & "(" & sql & ")"
                    End If
                    Dim vals = If(TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String, Flatten(New Object() {value}), New List(Of Object) From {value})
                    If vals.Count = 0 Then Return If(comp = Comparison.In, "1 = 0", "1 = 1")
                    Return column & op & "(" & String.Join(", ", vals.Select(Function(v) cmd.NewParameter(v))) & ")"
            End Select
            If value Is Nothing Then
                If comp = Comparison.Equals Then Return column & " IS NULL"
                If comp = Comparison.NotEquals Then Return column & " IS NOT NULL"
            End If
            Dim opText As String
            Select Case comp
                Case Comparison.NotEquals : opText = " <> "
                Case Comparison.Like : opText = " LIKE "
                Case Comparison.NotLike : opText = " NOT LIKE "
                Case Comparison.GreaterThan : opText = " > "
                Case Comparison.GreaterOrEquals : opText = " >= "
                Case Comparison.LessThan : opText = " < "
                Case Comparison.LessOrEquals : opText = " <= "
                Case Else : opText = " = "
            End Select
            Return column & opText & cmd.NewParameter(value)
        End Function

        ''' <summary>
        ''' INSERT of every column but the identity and read-only ones, then SELECT SCOPE_IDENTITY().
        ''' A column left empty that has a database default is left out, so the default applies.
        ''' </summary>
        Public Function InsertCommand(schema As TableSchema.Table, getValue As Func(Of String, Object)) As QueryCommand
            Dim cmd As New QueryCommand("", schema.Provider.Name)
            Dim cols As New List(Of String)
            Dim vals As New List(Of String)
            For Each c In schema.Columns
                If c.AutoIncrement OrElse c.IsReadOnly Then Continue For
                Dim v = getValue(c.ColumnName)
                If v Is Nothing AndAlso Not String.IsNullOrEmpty(c.DefaultSetting) Then Continue For
                cols.Add("[" & c.ColumnName & "]")
                vals.Add(cmd.NewParameter(v, c.DataType))
            Next
            cmd.CommandSql = "INSERT INTO " & schema.QualifiedName & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & "); SELECT SCOPE_IDENTITY() AS newID;"
            Return cmd
        End Function

        ''' <summary>UPDATE of the given columns of the row with the record's primary key; Nothing when none is left.</summary>
        Public Function UpdateCommand(schema As TableSchema.Table, columns As IEnumerable(Of String), getValue As Func(Of String, Object)) As QueryCommand
            Dim cmd As New QueryCommand("", schema.Provider.Name)
            Dim pk = schema.PrimaryKey
            Dim sets As New List(Of String)
            For Each name In columns
                Dim c = schema.Columns.GetColumn(name)
                If c Is Nothing OrElse c.IsPrimaryKey OrElse c.AutoIncrement OrElse c.IsReadOnly Then Continue For
                sets.Add("[" & c.ColumnName & "] = " & cmd.NewParameter(getValue(c.ColumnName), c.DataType))
            Next
            If sets.Count = 0 Then Return Nothing
            cmd.CommandSql = "UPDATE " & schema.QualifiedName & " SET " & String.Join(", ", sets) & " WHERE [" & pk.ColumnName & "] = " & cmd.NewParameter(getValue(pk.ColumnName), pk.DataType)
            Return cmd
        End Function

    End Module

End Namespace
