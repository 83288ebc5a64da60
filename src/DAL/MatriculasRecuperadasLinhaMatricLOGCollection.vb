' A typed list of MatriculasRecuperadasLinhaMatricLOG records whose Filter applies the
' collection's conditions in memory. Each condition's column name is matched, ignoring case, to a
' public instance property that is read by reflection.
Imports SubSonic

Namespace DAL
#Region "MatriculasRecuperadasLinhaMatricLOGCollection Class"
'''<summary>
''' Strongly-typed collection for the MatriculasRecuperadasLinhaMatricLOG class.
'''</summary>
<Serializable()>
Public Class MatriculasRecuperadasLinhaMatricLOGCollection
    Inherits ActiveList(Of MatriculasRecuperadasLinhaMatricLOG, MatriculasRecuperadasLinhaMatricLOGCollection)

    ''' <summary>
    ''' Removes failing items from this same list and returns it. Only Comparison.Equals conditions
    ''' cause removal.
    ''' </summary>
    Public Function Filter() As MatriculasRecuperadasLinhaMatricLOGCollection

        ' Walks backwards so that removing item i does not shift items still to be checked.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MatriculasRecuperadasLinhaMatricLOG = Me(i)

            For Each avWhere As Where In wheres
                Dim remove As Boolean = False
                Dim prop As System.Reflection.PropertyInfo = item.GetType.GetProperty(avWhere.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                If prop.CanRead Then
                    Dim propVal As Object = prop.GetValue(item, Nothing)
                    Select Case avWhere.Comparison
                        Case Comparison.Equals
                            ' Object.Equals compares boxed types too, so an Integer 5 does not
                            ' equal a Long 5.
                            If Not Object.Equals(propVal, avWhere.ParameterValue) Then
                                'not a match, so remove it
                                remove = True
                            End If
                    End Select

                End If

                If remove Then
                    Me.Remove(item)
                    ' One failed condition is enough to remove the item, so the remaining
                    ' conditions are skipped.
                    Exit For 'Where
                End If
            Next
        Next

        Return Me
    End Function
End Class
#End Region
End Namespace
