' Typed list of LogVersao records that adds an in-memory Filter over the conditions held in the
' inherited wheres collection, removing non-matching items from this same list and returning it.
Imports SubSonic

Namespace DAL
''' <summary>
''' Coleção de objectos LogVersao
''' </summary>
<Serializable()> _
Public Class LogVersaoCollection
    Inherits ActiveList(Of LogVersao, LogVersaoCollection)
    Public Sub New()
    End Sub

    ' Filters an ActiveList(Of T) by its properties
    Public Function Filter() As LogVersaoCollection


        ' Loop over this LogVersaoCollection and remove any object that does not meet the criteria
        For i As Integer = Me.Count - 1 To 0 Step -1
            ' Walks from the end so removing an item never shifts an index still to be visited.
            Dim obj As LogVersao = Item(i)
            For Each whereClause As Where In wheres
                Dim removeItem As Boolean = False
                ' The property lookup ignores case, so a clause may name the column in any casing.
                Dim propInfo As System.Reflection.PropertyInfo = obj.[GetType]().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If propInfo.CanRead Then
                    Dim currentValue As Object = propInfo.GetValue(obj, Nothing)
                    ' Only Equals comparisons can remove an item; any other comparison keeps it.
                    Select Case whereClause.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(currentValue, whereClause.ParameterValue) Then
                                removeItem = True
                            End If
                    End Select
                End If
                If removeItem Then
                    Me.Remove(obj)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
End Namespace
