' Adds an in-memory Filter to the SubSonic list of Log records. Filter checks the items already
' loaded against the list's Where conditions, removing in place each item whose property differs
' from an Equals condition. Other comparison kinds never remove an item, and the same instance is
' returned.
Imports SubSonic

Namespace DAL
    <Serializable()> _
    Public Class LogCollection
        Inherits ActiveList(Of Log, LogCollection)


        Public Function Filter() As LogCollection
            ' Iterates from the last index down so that Remove does not skip the item that slides
            ' into a freed slot.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Log = Me(i)

                Dim removeItem As Boolean = False

                For Each whereItem As Where In Me.wheres

                    Dim compareTo As Object = Nothing
                    ' Properties are found by the where column name, ignoring case. A column name
                    ' with no matching public property leaves PropertyValue as Nothing, so every
                    ' where column must match a Log property.
                    Dim PropertyValue As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If PropertyValue.CanRead Then
                        compareTo = PropertyValue.GetValue(item, Nothing)


                        Select Case whereItem.Comparison
                            Case Comparison.Equals
                                ' Object.Equals needs matching runtime types as well as values, so
                                ' the parameter must have the same type as the property, for
                                ' example Integer rather than Long.
                                If Not Object.Equals(compareTo, whereItem.ParameterValue) Then
                                    removeItem = True
                                End If
                            Case Else
                        End Select

                    End If

                    If removeItem Then
                        Me.Remove(item)
                        ' Exit For stops checking further conditions for an item that has already
                        ' been removed.
                        Exit For
                    End If
                Next
            Next

            Return Me
        End Function


    End Class
End Namespace
