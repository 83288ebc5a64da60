' Keeps Matricula records in a SubSonic active list and filters that list in place, dropping each
' item whose property fails an Equals where clause.
Imports SubSonic

Namespace DAL
<Serializable()>
Public Class MatriculaCollection
    Inherits ActiveList(Of Matricula, MatriculaCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As MatriculaCollection
        ' Runs backwards so removals never shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Matricula = Me(i)
            For Each whereClause As Where In Me.wheres
                Dim shouldRemove As Boolean = False
                Dim propertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If (propertyInfo.CanRead) Then
                    Dim columnValue = propertyInfo.GetValue(item, Nothing)
                    Select Case whereClause.Comparison
                        Case Comparison.Equals
                            If (Not Object.Equals(columnValue, whereClause.ParameterValue)) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If (shouldRemove) Then
                    Me.Remove(item)
                    ' One failing clause is enough, and leaving the loop stops the same item being
                    ' removed twice.
                    Exit For
                End If
            Next
        Next
        ' Returns this same shortened list, not a copy.
        Return Me
    End Function
End Class
End Namespace
