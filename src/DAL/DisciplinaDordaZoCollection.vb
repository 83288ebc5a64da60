' Keeps only the items whose properties satisfy every Equals condition in wheres, editing this
' collection in place and returning it. Filter looks up each condition's column as a public
' instance property by case-insensitive name through reflection, and removes an item at its first
' mismatch.
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the DisciplinaDordaZo class
''' </summary>
<System.Serializable()> _
Public Class DisciplinaDordaZoCollection
    Inherits ActiveList(Of DisciplinaDordaZo, DisciplinaDordaZoCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As DisciplinaDordaZoCollection
        ' Walking down from the last index keeps each removal from shifting items not yet checked:
        ' with three items, removing index 2 leaves indexes 1 and 0 in place.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DisciplinaDordaZo = Me(i)
            For Each wh As Where In wheres
                Dim match As Boolean = False
                Dim pi As Reflection.PropertyInfo = item.[GetType]().GetProperty(wh.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim colvalue As Object = pi.GetValue(item, Nothing)
                    ' Only Equals conditions can flag a mismatch; any other comparison keeps the
                    ' item.
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            If Not colvalue.Equals(wh.ParameterValue) Then
                                match = True
                            End If
                    End Select
                End If
                If match Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function


End Class
End Namespace
