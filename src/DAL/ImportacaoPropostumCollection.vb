' Strongly typed SubSonic list of ImportacaoPropostum records whose Filter method prunes items in
' memory against the list's where conditions. Filter walks from the last index down so that a
' removal does not shift items not yet visited. For each item it reads the property named by each
' condition through case-insensitive reflection and drops the item at the first Equals condition
' its value fails; conditions using other comparisons never remove anything.
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ImportacaoProposta class.
''' </summary>
<Serializable()> _
Public Class ImportacaoPropostumCollection
    Inherits ActiveList(Of ImportacaoPropostum, ImportacaoPropostumCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As ImportacaoPropostumCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ImportacaoPropostum = Me(i)
            For Each wItem As [Where] In Me.wheres

                Dim removeItem As [Boolean] = False
                Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(wItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If propInfo.CanRead Then
                    Dim val As Object = propInfo.GetValue(item, Nothing)
                    Select Case wItem.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(val, wItem.ParameterValue) Then
                                removeItem = True
                            End If
                    End Select
                End If
                If removeItem Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same list, now pruned, so the call can be chained.
        Return Me
    End Function

End Class

End Namespace
