Imports SubSonic

Namespace DAL

    Partial Public Class CursoCollection
        Inherits ActiveList(Of Curso, CursoCollection)

        ''' <summary>
        ''' Filter the collection removing those not matching the where conditions in the collection 
        ''' </summary>
        ''' <returns>A CursoCollection</returns>
        Public Function Filter() As CursoCollection
            'walk the list in reverse so the ordering is preserved
            For i As Integer = Me.Count - 1 To 0 Step -1
                ' Walking the indexes from the end means removing an item does not shift the items
                ' still to be visited.
                Dim curItem As Curso = Me(i)

                ' An item is removed at the first condition it fails. Only Equals conditions are
                ' checked; other comparisons never remove anything.
                For Each _Where As Where In Me.wheres
                    Dim matched As Boolean = False
                    'match the where up to the list property
                    Dim curProp As System.Reflection.PropertyInfo = curItem.GetType().GetProperty(_Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If curProp.CanRead Then
                        Dim propValue As Object = curProp.GetValue(curItem, Nothing)
                        Select Case _Where.Comparison
                            Case Comparison.Equals
                                ' Equals on boxed values also compares types, so an Integer
                                ' property never equals a Long parameter holding the same number.
                                If Not Object.Equals(propValue, _Where.ParameterValue) Then
                                    matched = True
                                End If
                        End Select
                    End If

                    If matched = True Then
                        Me.Remove(curItem)
                        Exit For
                    End If
                Next _Where
            Next

            ' This returns the same instance, now filtered in place.
            Return Me

        End Function

    End Class

End Namespace
