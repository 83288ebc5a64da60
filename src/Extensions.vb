' Stand-alone extension helpers: a nine-digit check, a first-cell reader for a DataTable with a
' fallback, dictionary-to-DataTable conversion, and setting the hour and minute of a date from an
' "h:m" string. Only the ToDataTable overloads call one another, and all of them end in the
' Dictionary(Of TKey, TValue) version.
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core
Imports System.Runtime.CompilerServices

Module Extensions


    Const digits = "0123456789"
    <Extension()> Friend Function IsNineDigits(input As String) As Boolean
        ' The length test trims, but the loop below checks the untrimmed string, so " 123456789"
        ' passes here and then fails on the space.
        If input.Trim.Length <> 9 Then Return False
        For Each ch In input
            If Not digits.Contains(ch) Then Return False
        Next
        Return True
    End Function

    <Extension()> Public Function FirstValue(Of T)(dt As DataTable, ifCant As T) As T
        ' No rows or a DBNull first cell both give ifCant; otherwise the first column of the first
        ' row is returned, converted to T.
        If dt.Rows.Count = 0 Then Return ifCant
        If dt.Rows(0).Item(0) Is DBNull.Value Then Return ifCant

        Return dt.Rows(0).Item(0)

    End Function


    <Extension()>
    Public Function ToDataTable(Of TKey, TValue)(dict As IDictionary(Of TKey, TValue)) As DataTable
        ' At runtime dict must be a Dictionary instance; any other IDictionary fails the CType
        ' cast.
        Return ToDataTable(CType(dict, Dictionary(Of TKey, TValue)))
    End Function

    <Extension()>
    Public Function ToDataTable(Of TKey, TValue)(dict As Dictionary(Of TKey, TValue)) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Key", GetType(TKey))
        dt.Columns.Add("Value", GetType(TValue))

        dt.AcceptChanges()
        For Each kvp In dict
            dt.Rows.Add(kvp.Key, kvp.Value)
        Next
        ' Marks the added rows as Unchanged, so the returned table reports no pending changes.
        dt.AcceptChanges()
        Return dt
    End Function

    <Extension()>
    Public Function ToDataTable(dict As Dictionary(Of Integer, String)) As DataTable
        Return ToDataTable(Of Integer, String)(dict)
    End Function


    <System.Runtime.CompilerServices.Extension()> Public Function AddTime(data As Date, hora As String) As Date
        If String.IsNullOrWhiteSpace(hora) Then Return data
        Dim in_sep = hora.IndexOf(":"c)
        ' Rejects a missing colon (-1) and a leading one (0).
        If in_sep <= 0 OrElse in_sep > hora.Length Then Return data
        Dim sep = hora(in_sep).ToString
        Dim split = hora.Split(sep.ToCharArray())
        Dim h As Integer
        Dim m As Integer

        If Not Integer.TryParse(split(0), h) OrElse Not Integer.TryParse(split(1), m) Then Return data
        If Not h.Between(0, 23) OrElse Not m.Between(0, 59) Then Return data
        ' For "9:30:15" the split is ["9","30","15"]; only hour and minute are used, so the result
        ' is data's date at 09:30:00 and the original time of day is dropped.
        Return New Date(data.Year, data.Month, data.Day, h, m, 0)
    End Function
End Module
