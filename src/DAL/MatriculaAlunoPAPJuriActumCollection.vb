' Keeps a serializable SubSonic ActiveList of MatriculaAlunoPAPJuriActum records that can prune
' itself in memory against its own stored where conditions. Filter reads each condition's column
' from every item by reflection and removes items that fail an equality test.
Imports SubSonic

Namespace DAL
    <System.Serializable()> _
    Public Class MatriculaAlunoPAPJuriActumCollection
        Inherits ActiveList(Of MatriculaAlunoPAPJuriActum, MatriculaAlunoPAPJuriActumCollection)

        Public Sub New()
        End Sub

        Public Function Filter() As MatriculaAlunoPAPJuriActumCollection
            ' Walks backwards so a removal never shifts the indexes still to be visited; with
            ' three items, removing index 2 leaves 0 and 1 in place.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As MatriculaAlunoPAPJuriActum = Me(i)
                For Each w As Where In Me.wheres
                    Dim bRemove As Boolean = False
                    ' Matching ignores case, so a column name "NOME" finds a property "Nome".
                    Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        ' Only Equals conditions are tested; any other comparison kind never
                        ' removes an item.
                        Select Case w.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    bRemove = True
                                End If
                        End Select
                    End If
                    If bRemove Then
                        Me.Remove(item)
                        ' One failed condition is enough, so the remaining conditions are skipped
                        ' for a removed item.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same instance, already changed in place, so calls can be chained.
            Return Me
        End Function

    End Class
End Namespace
