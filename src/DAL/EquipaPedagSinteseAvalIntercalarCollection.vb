' Filters an already-loaded SubSonic list in memory by removing items that fail the list's stored
' Where conditions, and returns that same list.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class EquipaPedagSinteseAvalIntercalarCollection
    Inherits ActiveList(Of EquipaPedagSinteseAvalIntercalar, EquipaPedagSinteseAvalIntercalarCollection)

    Public Function Filter() As EquipaPedagSinteseAvalIntercalarCollection

        ' Walks from the last index down to 0, so removing an item never shifts an item that has
        ' not yet been visited.
        For i As Integer = (Me.Count - 1) To 0 Step -1

            Dim obj As EquipaPedagSinteseAvalIntercalar = Me(i)
            For Each condition As Where In wheres
                Dim shouldRemove As Boolean = False
                ' The property name must match the condition's column name, ignoring case.
                Dim prop As System.Reflection.PropertyInfo = obj.[GetType]().GetProperty(condition.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim _o As Object = prop.GetValue(obj, Nothing)

                    ' Only Equals conditions are tested, so a condition with any other Comparison
                    ' never removes an item.
                    Select Case condition.Comparison
                        Case Comparison.Equals
                            ' Object.Equals treats two Nothing values as equal, but a boxed
                            ' Integer 5 and a boxed Long 5 are not equal.
                            If Not Object.Equals(_o, condition.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(obj)
                    ' The item is already gone, so no further condition needs to be checked for
                    ' it.
                    Exit For
                End If
            Next
        Next
        ' The returned list is this same instance, now with fewer items, not a filtered copy.
        Return Me
    End Function

End Class
End Namespace
