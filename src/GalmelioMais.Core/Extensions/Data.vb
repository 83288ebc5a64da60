Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.CompilerServices

Namespace Extensions.Data

    ''' <summary>
    ''' Reading the cells of a row without minding DBNull, missing columns or the column's type.
    ''' </summary>
    Public Module DataRows

        ''' <summary>
        ''' The value of column in row converted to T; ifNull when the row has no such column, the
        ''' cell is DBNull or its value does not convert to T.
        ''' </summary>
        <Extension()>
        Public Function [Try](Of T)(row As DataRow, column As String, Optional ifNull As T = Nothing) As T
            If row Is Nothing OrElse Not row.Table.Columns.Contains(column) Then Return ifNull
            Dim value As Object = row(column)
            If value Is Nothing OrElse value Is DBNull.Value Then Return ifNull
            Try
                Return ConvertTo(Of T)(value)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                Return ifNull
            End Try
        End Function

        ''' <summary>
        ''' The value of column in row as it is stored; Nothing for DBNull or a missing column.
        ''' </summary>
        <Extension()>
        Public Function [Try](row As DataRow, column As String) As Object
            Return [Try](Of Object)(row, column, Nothing)
        End Function

        Friend Function ConvertTo(Of T)(value As Object) As T
            If TypeOf value Is T Then Return DirectCast(value, T)
            Dim target As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            If target.IsEnum Then
                Return DirectCast([Enum].ToObject(target, Conversions.ChangeType(value, [Enum].GetUnderlyingType(target))), T)
            End If
            Return DirectCast(Conversions.ChangeType(value, target), T)
        End Function

    End Module

    ''' <summary>
    ''' Whole-table helpers: a column's values, its distinct values, sorting, dictionaries.
    ''' </summary>
    Public Module DataTables

        ''' <summary>
        ''' The distinct non-null values of column, converted to T, in the order first met.
        ''' </summary>
        <Extension()>
        Public Function Distinct(Of T)(dt As DataTable, column As String) As List(Of T)
            Return Distinct(Of T)(dt.Rows.Cast(Of DataRow)(), column)
        End Function

        <Extension()>
        Public Function Distinct(Of T)(rows As IEnumerable(Of DataRow), column As String) As List(Of T)
            Return rows.Where(Function(r) r.Table.Columns.Contains(column) AndAlso r(column) IsNot DBNull.Value) _
                       .Select(Function(r) DataRows.ConvertTo(Of T)(r(column))).Distinct().ToList()
        End Function

        ''' <summary>
        ''' The distinct non-null values of column as integers (keys), in the order first met.
        ''' </summary>
        <Extension()>
        Public Function Distinct(dt As DataTable, column As String) As List(Of Integer)
            Return Distinct(Of Integer)(dt, column)
        End Function

        <Extension()>
        Public Function Distinct(rows As IEnumerable(Of DataRow), column As String) As List(Of Integer)
            Return Distinct(Of Integer)(rows, column)
        End Function

        ''' <summary>
        ''' The value of column in every row, converted to T (DBNull gives T's default).
        ''' </summary>
        <Extension()>
        Public Function ColumnAsList(Of T)(dt As DataTable, column As String) As List(Of T)
            Return dt.Rows.Cast(Of DataRow)().Select(Function(r) DataRows.Try(Of T)(r, column)).ToList()
        End Function

        <Extension()>
        Public Function ColumnAsList(dt As DataTable, column As String) As List(Of Integer)
            Return ColumnAsList(Of Integer)(dt, column)
        End Function

        ''' <summary>
        ''' A view of dt ordered by column, ascending unless ascending is False.
        ''' </summary>
        <Extension()>
        Public Function Sort(dt As DataTable, column As String, Optional ascending As Boolean = True) As DataView
            Dim view As New DataView(dt)
            view.Sort = "[" & column & "]" & If(ascending, " ASC", " DESC")
            Return view
        End Function

        ''' <summary>
        ''' keyColumn mapped to valueColumn for every row; a repeated key keeps its last value.
        ''' </summary>
        <Extension()>
        Public Function ToDictionary(Of TKey, TValue)(dt As DataTable, keyColumn As String, valueColumn As String) As Dictionary(Of TKey, TValue)
            Dim result As New Dictionary(Of TKey, TValue)
            For Each row As DataRow In dt.Rows
                result(DataRows.ConvertTo(Of TKey)(row(keyColumn))) = DataRows.Try(Of TValue)(row, valueColumn)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The first column mapped to the second.
        ''' </summary>
        <Extension()>
        Public Function ToDictionary(Of TKey, TValue)(dt As DataTable) As Dictionary(Of TKey, TValue)
            Return ToDictionary(Of TKey, TValue)(dt, dt.Columns(0).ColumnName, dt.Columns(1).ColumnName)
        End Function

        ''' <summary>
        ''' The first cell converted to T; ifEmpty for a table without rows or a DBNull cell.
        ''' </summary>
        <Extension()>
        Public Function FirstCell(Of T)(dt As DataTable, ifEmpty As T) As T
            If dt.Rows.Count = 0 OrElse dt.Columns.Count = 0 Then Return ifEmpty
            Return DataRows.Try(Of T)(dt.Rows(0), dt.Columns(0).ColumnName, ifEmpty)
        End Function

        ''' <summary>
        ''' One new T per row, each public property set from the column of the same name (any
        ''' case); DBNull cells and columns without a property are left alone.
        ''' </summary>
        <Extension()>
        Public Function ToTypedList(Of T As New)(dt As DataTable) As List(Of T)
            Dim props = GetType(T).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Where(Function(p) p.CanWrite).ToList()
            Dim result As New List(Of T)
            For Each row As DataRow In dt.Rows
                Dim item As New T()
                For Each column As DataColumn In dt.Columns
                    Dim prop = props.FirstOrDefault(Function(p) String.Equals(p.Name, column.ColumnName, StringComparison.OrdinalIgnoreCase))
                    If prop Is Nothing OrElse row(column) Is DBNull.Value Then Continue For
                    Dim target As Type = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
                    Dim value As Object = row(column)
                    If target.IsEnum Then
                        value = [Enum].ToObject(target, Conversions.ChangeType(value, [Enum].GetUnderlyingType(target)))
                    ElseIf Not target.IsInstanceOfType(value) Then
                        value = Conversions.ChangeType(value, target)
                    End If
                    prop.SetValue(item, value)
                Next
                result.Add(item)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Replaces every DBNull cell by its column type's empty value: "" for text, 0 for numbers,
        ''' False, the minimum date, and so on.
        ''' </summary>
        Public Sub UnNullify(dt As DataTable)
            For Each column As DataColumn In dt.Columns
                Dim empty As Object = If(column.DataType Is GetType(String), "", If(column.DataType.IsValueType, Activator.CreateInstance(column.DataType), Nothing))
                If empty Is Nothing Then Continue For
                Dim wasReadOnly As Boolean = column.ReadOnly
                column.ReadOnly = False
                For Each row As DataRow In dt.Rows
                    If row.RowState <> DataRowState.Deleted AndAlso row(column) Is DBNull.Value Then row(column) = empty
                Next
                column.ReadOnly = wasReadOnly
            Next
        End Sub

    End Module

End Namespace
