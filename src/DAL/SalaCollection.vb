' Holds a list of Sala records loaded through SubSonic's ActiveList and trims it in memory against
' the list's stored Where conditions.
Imports SubSonic
Namespace DAL
''' <summary>
''' Strongly-typed collection for the Sala class.
''' </summary>
<Serializable()> _
Public Class SalaCollection
    Inherits ActiveList(Of Sala, SalaCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As SalaCollection
        ' Walks backwards so removing item i does not shift the items not yet checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Sala = Me(i)
            Dim remove As Boolean

            ' Only Equals conditions are tested, against the property matching the column name
            ' case-insensitively. The first mismatch removes the item and skips its remaining
            ' conditions, so for Fk_Escola = 3 an item holding 5 is dropped.
            For Each w As Where In wheres
                remove = False
                Dim p As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If p.CanRead Then
                    Dim _val As Object = p.GetValue(item, Nothing)
                    If w.Comparison = Comparison.Equals Then
                        If Not Object.Equals(_val, w.ParameterValue) Then
                            remove = True
                        End If
                    End If
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, trimmed in place, so calls can be chained.
        Return Me
    End Function

End Class
End Namespace
