' Holds OfertaCurricularDordaZo records and narrows them in memory against the list's stored where
' clauses, using reflection to read each clause's column as a property.
Imports System.Collections.Generic
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class OfertaCurricularDordaZoCollection
    Inherits ActiveList(Of OfertaCurricularDordaZo, OfertaCurricularDordaZoCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As OfertaCurricularDordaZoCollection

        ' Walks backward so that removing an item never shifts items not yet visited. An item is
        ' dropped at its first failing Equals clause, and any other comparison kind never removes
        ' it.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As OfertaCurricularDordaZo = Me(i)
            For Each whereItem As Where In Me.wheres
                Dim removeItem As Boolean = False
                Dim pi = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If (pi.CanRead) Then
                    Dim val = pi.GetValue(item, Nothing)
                    Select Case whereItem.Comparison
                        Case SubSonic.Comparison.Equals
                            If (Not val.Equals(whereItem.ParameterValue)) Then
                                removeItem = True
                            End If
                    End Select
                End If
                If (removeItem) Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class

End Namespace
