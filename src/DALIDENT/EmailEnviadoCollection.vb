' Holds EmailEnviado records as a SubSonic ActiveList and narrows them against the list's stored
' where conditions. Each condition's column name is matched to a public property by reflection,
' ignoring case. Filter changes this same list and returns it.
Imports SubSonic

Namespace DALIDENT
''' <summary>
'''   Strongly-typed collection for EmailEnviado
''' </summary>
<Serializable()> _
Public Class EmailEnviadoCollection
    Inherits ActiveList(Of EmailEnviado, EmailEnviadoCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As EmailEnviadoCollection

        ' Walks from the end so that removing an item does not shift the indexes still to be
        ' visited.
        For i As Int32 = Me.Count - 1 To 0 Step -1
            Dim item As EmailEnviado = Me(i)
            For Each Where As Where In wheres
                Dim remove As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only an Equals comparison can mark an item for removal; any other comparison
                    ' kind keeps it.
                    Select Case Where.Comparison
                        Case SubSonic.Comparison.Equals
                            If Not val.Equals(Where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' Stops checking the remaining conditions once the item is gone.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class

End Namespace
