' Holds a list of ClasseProfissaoMISI records and can prune it in memory against the where
' conditions stored in the ActiveList base class.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class ClasseProfissaoMISICollection
    Inherits ActiveList(Of ClasseProfissaoMISI, ClasseProfissaoMISICollection)


    Public Sub New()
    End Sub


    Public Function Filter() As ClasseProfissaoMISICollection
        ' Items are visited from last to first, so removing one does not shift unvisited indexes.
        ' Properties are matched to condition column names ignoring case. Only equality conditions
        ' are tested, and the first failing condition removes the item. The same collection is
        ' returned.
        For Each x As Integer In Enumerable.Range(0, Items.Count).Reverse()
            Dim item As ClasseProfissaoMISI = Items(x)

            For Each col As SubSonic.Where In wheres
                Dim remove As Boolean = False
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(col.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val = pi.GetValue(item, Nothing)
                    Select Case col.Comparison

                        Case Comparison.Equals
                            ' default equals comparison
                            If Not val.Equals(col.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next

        Next
        Return Me
    End Function

End Class

End Namespace
