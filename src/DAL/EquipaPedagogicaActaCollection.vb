Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EquipaPedagogicaActa class.
''' </summary>
<Serializable> _
Public Class EquipaPedagogicaActaCollection
    Inherits ActiveList(Of EquipaPedagogicaActa, EquipaPedagogicaActaCollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EquipaPedagogicaActaCollection</returns>
    Public Function Filter() As EquipaPedagogicaActaCollection
        ' Walks from the end so that removals do not shift the items still to be checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquipaPedagogicaActa = Me(i)
            For Each clause As Where In Me.wheres
                Dim remove As Boolean = False
                ' ColumnName must match the property name, ignoring case.
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(clause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case clause.Comparison
                        Case Comparison.Equals
                            ' Only Equals clauses can remove an item, and ParameterValue must have
                            ' the property's type.
                            If Not Object.Equals(value, clause.ParameterValue) Then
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
        ' Filtered in place. The same instance is returned.
        Return Me
    End Function


End Class

End Namespace
