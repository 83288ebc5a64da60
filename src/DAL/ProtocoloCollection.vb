' Gives the Protocolo record type a typed SubSonic list whose Filter method removes loaded items
' that fail the list's Equals where clauses.
Imports SubSonic
Imports System.Reflection

Namespace DAL
''' <summary>
''' Strongly-typed collection for the Protocolo class.
''' </summary>
<Serializable()> _
Public Class ProtocoloCollection
    Inherits ActiveList(Of Protocolo, ProtocoloCollection)

    Public Function Filter() As ProtocoloCollection
        ' Iterating from the end means removals never shift items still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Protocolo = Me(i)
            For Each clause As SubSonic.Where In Me.wheres
                Dim shouldRemove As Boolean = False
                Dim p As PropertyInfo = item.GetType().GetProperty(clause.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case clause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' This uses the stored value's own Equals, so the result follows that
                            ' value's type.
                            If Not value.Equals(clause.ParameterValue) Then
                                shouldRemove = True
                            End If


                    End Select
                End If
                ' The first failing clause removes the item and ends the clause loop.
                If shouldRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

End Namespace
