' Keeps a typed list of LogHorario records; Filter removes, in place, each item failing an
' equality condition in the list's stored where clauses, then returns the same list for chaining.
Imports SubSonic


Namespace DALIMAGENS

    <Serializable()> _
    Public Class LogHorarioCollection
        Inherits ActiveList(Of LogHorario, LogHorarioCollection)


        Public Function Filter() As LogHorarioCollection
            Dim i As Integer

            ' Walking backwards keeps removals from shifting indexes still to be visited.
            For i = Me.Count - 1 To 0 Step -1
                Dim item As LogHorario
                item = Me(i)
                For Each condition As Where In wheres
                    Dim shouldRemove As Boolean = False
                    ' Column names match properties ignoring case; only Equals comparisons can
                    ' remove an item, any other comparison keeps it.
                    Dim prop As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(condition.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim value As Object = prop.GetValue(item, Nothing)
                        Select Case condition.Comparison
                            Case Comparison.[Equals]
                                If Not value.Equals(condition.ParameterValue) Then
                                    shouldRemove = True
                                End If
                                Exit Select
                        End Select

                    End If
                    If shouldRemove Then
                        Me.Remove(item)
                        ' Stops checking further conditions, so an item is removed at most once.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

    End Class

End Namespace
