' Keeps a typed list of ParentescoMISI rows and prunes already-loaded rows in memory against the
' collection's where clauses.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class ParentescoMISICollection
    Inherits ActiveList(Of ParentescoMISI, ParentescoMISICollection)
    Public Sub New()
    End Sub

    Public Function Filter() As ParentescoMISICollection
        ' Walks backward so removing an item never shifts indices still to visit.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ParentescoMISI = Me(i)
            For Each wh As SubSonic.Where In wheres
                Dim remove = False
                ' Matches the clause column to a public instance property, ignoring case.
                Dim propInfo = item.GetType().GetProperty(wh.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If (propInfo.CanRead) Then
                    Dim val = propInfo.GetValue(item, Nothing)

                    ' You may need to beef this up depending on your scenario.
                    ' You may need to evaluate the Comparison operator (equal, not equal etc)
                    If (wh.Comparison = Comparison.Equals) Then
                        ' Only Equals clauses are checked; other comparisons keep the item.
                        If (Not val.Equals(wh.ParameterValue)) Then
                            remove = True
                        End If
                    End If

                End If
                If remove Then
                    Me.Remove(item)
                    ' One failing clause removes the item, so its remaining clauses are skipped.
                    Exit For
                End If
            Next
        Next

        Return Me
    End Function
End Class
End Namespace
