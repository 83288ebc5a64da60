Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ProfessorAgenda class.
''' </summary>
<Serializable()> _
Public Class ProfessorAgendaCollection
    Inherits ActiveList(Of ProfessorAgenda, ProfessorAgendaCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>ProfessorAgendaCollection</returns>
    Public Function Filter() As ProfessorAgendaCollection
        ' Iterates from the end so removals do not skip items. An item is removed when any Equals
        ' criterion on the property of the same name fails.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfessorAgenda = Me(i)
            For Each w As Where In Me.wheres
                Dim isMismatch As Boolean = False
                ' Lookup is by property name, ignoring case. Criteria with no matching readable
                ' property are ignored.
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi IsNot Nothing AndAlso pi.CanRead Then
                    Dim propVal As Object = pi.GetValue(item, Nothing)
                    Select Case w.Comparison
                    'Add additional comparison cases here as required.
                        Case Comparison.Equals
                            If Not Object.Equals(propVal, w.ParameterValue) Then
                                isMismatch = True
                            End If
                    End Select
                End If
                If isMismatch Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
End Namespace
