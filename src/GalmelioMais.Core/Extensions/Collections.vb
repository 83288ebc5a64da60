Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization

Namespace Extensions.Collections

    Public Module Lists

        ''' <summary>
        ''' The distinct values of the member column (a property of each item, or a cell of each
        ''' DataRow) converted to T, in the order first met; empty values are left out.
        ''' </summary>
        <Extension()>
        Public Function Distinct(Of T)(items As IEnumerable, column As String) As List(Of T)
            Return items.Cast(Of Object)().Select(Function(item) ValueOf(item, column)) _
                        .Where(Function(value) value IsNot Nothing AndAlso value IsNot DBNull.Value) _
                        .Select(Function(value) Data.DataRows.ConvertTo(Of T)(value)).Distinct().ToList()
        End Function

        ''' <summary>
        ''' The distinct values of the member column as integers (keys).
        ''' </summary>
        <Extension()>
        Public Function Distinct(items As IEnumerable, column As String) As List(Of Integer)
            Return Distinct(Of Integer)(items, column)
        End Function

        ''' <summary>
        ''' The distinct values that selector takes from the items, in the order first met.
        ''' </summary>
        <Extension()>
        Public Function Distinct(Of T, TKey)(items As IEnumerable(Of T), selector As Func(Of T, TKey)) As List(Of TKey)
            Return items.Select(selector).Distinct().ToList()
        End Function

        Private Function ValueOf(item As Object, column As String) As Object
            If item Is Nothing Then Return Nothing
            If TypeOf item Is DataRow Then
                Dim row = DirectCast(item, DataRow)
                Return If(row.Table.Columns.Contains(column), row(column), Nothing)
            End If
            Dim prop = item.GetType().GetProperty(column, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
            If prop Is Nothing Then Throw New ArgumentException(item.GetType().Name & " has no member " & column & ".", NameOf(column))
            Return prop.GetValue(item)
        End Function

        ''' <summary>
        ''' A copy of the list and of its items, sharing nothing with the original: the items'
        ''' public members are written out and read back.
        ''' </summary>
        <Extension()>
        Public Function Clone(Of T)(list As List(Of T)) As List(Of T)
            Dim serializer As New DataContractSerializer(GetType(List(Of T)))
            Using ms As New MemoryStream()
                serializer.WriteObject(ms, list)
                ms.Position = 0
                Return DirectCast(serializer.ReadObject(ms), List(Of T))
            End Using
        End Function

        ''' <summary>
        ''' The items separated by commas, as an SQL IN list takes them: {1, 2, 3} gives "1,2,3".
        ''' </summary>
        <Extension()>
        Public Function ToCsv(Of T)(items As IEnumerable(Of T)) As String
            Return String.Join(",", items)
        End Function

        ''' <summary>True when the sequence is there and holds at least one item.</summary>
        <Extension()>
        Public Function HasItems(Of T)(items As IEnumerable(Of T)) As Boolean
            Return items IsNot Nothing AndAlso items.Any()
        End Function

    End Module

    Public Module Dictionaries

        ''' <summary>
        ''' The value stored under key; ifMissing when there is none.
        ''' </summary>
        <Extension()>
        Public Function [Try](Of TKey, TValue)(dictionary As IDictionary(Of TKey, TValue), key As TKey, Optional ifMissing As TValue = Nothing) As TValue
            Dim value As TValue
            If dictionary IsNot Nothing AndAlso key IsNot Nothing AndAlso dictionary.TryGetValue(key, value) Then Return value
            Return ifMissing
        End Function

    End Module

End Namespace
