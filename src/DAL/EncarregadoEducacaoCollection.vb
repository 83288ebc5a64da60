' Defines a SubSonic list of EncarregadoEducacao records whose Filter method removes in place the
' entries that fail the list's stored where conditions. Each condition's column name is matched to
' a public property by reflection, ignoring case.
Option Explicit On
Option Strict On

Namespace DAL
    <Serializable()>
    Partial Public Class EncarregadoEducacaoCollection
        Inherits SubSonic.ActiveList(Of EncarregadoEducacao, EncarregadoEducacaoCollection)

        Public Sub New()
        End Sub

        Public Function Filter() As EncarregadoEducacaoCollection
            ' Iterating from the last index down lets Remove run without shifting the positions of
            ' entries not yet visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim entry As EncarregadoEducacao = Me(i)
                For Each column As SubSonic.Where In wheres
                    Dim removeEntry As Boolean = False
                    Dim pi As Reflection.PropertyInfo = entry.GetType().GetProperty(column.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(entry, Nothing)
                        ' Only Equals comparisons are evaluated. A condition with any other
                        ' comparison never removes an entry.
                        Select Case column.Comparison
                            Case SubSonic.Comparison.Equals
                                If (Not val.Equals(column.ParameterValue)) Then
                                    removeEntry = True
                                End If
                        End Select
                    End If
                    ' Once one condition fails, the entry is removed and its remaining conditions
                    ' are skipped, since it is already gone.
                    If removeEntry Then
                        Me.Remove(entry)
                        Exit For
                    End If
                Next
            Next
            ' The same, now reduced list is returned, not a copy, so calls can be chained.
            Return Me
        End Function
    End Class
End Namespace
