' Filters the loaded list in place against its own Where conditions, removing any item whose
' property differs from an Equals condition's value, then returns the same list.
Imports SubSonic

Namespace DAL
<Serializable>
Public Class FCTPraticaSimuladaEstagioCollection
    Inherits ActiveList(Of FCTPraticaSimuladaEstagio, FCTPraticaSimuladaEstagioCollection)
    Public Sub New()
    End Sub
    Public Function Filter() As FCTPraticaSimuladaEstagioCollection
        ' Going from the last index down means a removal never shifts an unvisited item; with
        ' three items, i runs 2, 1, 0.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As FCTPraticaSimuladaEstagio = Me(i)
            For Each w As Where In Me.wheres
                Dim state As Boolean = False
                ' The property is matched to the condition's column name, ignoring case.
                Dim pi As Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim colvalue As Object = pi.GetValue(item, Nothing)
                    Select Case w.Comparison
                        Case Comparison.Equals
                            If Not colvalue.Equals(w.ParameterValue) Then
                                state = True
                            End If
                        ' Other comparison kinds never remove an item.
                        Case Else
                    End Select
                End If
                If state Then
                    Me.Remove(item)
                    ' One failed condition removes the item, so its remaining conditions are
                    ' skipped.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
End Namespace
