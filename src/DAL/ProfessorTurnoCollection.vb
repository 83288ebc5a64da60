' Narrows a SubSonic list of ProfessorTurno records in place using the inherited wheres
' conditions: Filter reads each condition's column from every item by reflection and removes items
' that fail.
Imports SubSonic

Namespace DAL
<Serializable>
Public Class ProfessorTurnoCollection
    Inherits ActiveList(Of ProfessorTurno, ProfessorTurnoCollection)
    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Filter() As ProfessorTurnoCollection
        ' Iterates backward so removals don't shift indexes not yet visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfessorTurno = Me(i)
            For Each condition As Where In wheres
                Dim shouldRemove As Boolean = False
                Dim p As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(condition.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Dim val As Object = condition.ParameterValue

                    ' Only Equals conditions can remove an item.
                    Select Case condition.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(value, val) Then
                                shouldRemove = True
                            End If
                    End Select
                End If

                If shouldRemove Then
                    Me.Remove(item)
                    ' One failed condition removes the item, so the rest are skipped.
                    Exit For
                End If
            Next
        Next
        ' Returns this same instance, not a copy.
        Return Me
    End Function
End Class
End Namespace
