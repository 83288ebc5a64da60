' Filters an already loaded list of EquipaPedagogicaSintese records in memory against the list's
' Where conditions, removing each item that fails an equality condition.
Imports SubSonic

Namespace DAL
#Region "Collection Table Struct"
<Serializable()> _
Public Class EquipaPedagogicaSinteseCollection
    Inherits ActiveList(Of EquipaPedagogicaSintese, EquipaPedagogicaSinteseCollection)

    Public Function Filter() As EquipaPedagogicaSinteseCollection
        ' Walks from the end, so removing an item never shifts an index still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquipaPedagogicaSintese = Me(i)
            For Each _where As Where In Me.wheres
                Dim doRemove As Boolean = False
                ' The property lookup ignores case, so a condition's column name matches the
                ' property in any casing.
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(_where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Equals comparisons can remove an item; other comparison kinds leave it
                    ' in place.
                    Select Case _where.Comparison

                        Case Comparison.Equals
                            If Not val.Equals(_where.ParameterValue) Then doRemove = True
                    End Select

                End If

                If doRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
#End Region
End Namespace
