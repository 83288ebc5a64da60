' Typed list of DistritosMISI entities that can also filter rows already in memory against the
' collection's Where conditions.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class DistritosMISICollection
    Inherits ActiveList(Of DistritosMISI, DistritosMISICollection)
	Public Sub New()
	End Sub
	
    Public Function Filter() As DistritosMISICollection
        
        ' Walks backward so that removing an item does not shift the positions still to be
        ' visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DistritosMISI = Me(i)

            For Each w As Where In wheres
                Dim isMatch As Boolean = False

                ' Each condition's column name must match a property name, ignoring case.
                Dim compareProperty As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                ' An item is dropped at the first Equals condition its property value fails;
                ' conditions using any other comparison are ignored. For example, with a Where of
                ' Distrito equal to "X", any item whose Distrito differs is removed.
                If compareProperty.CanRead Then
                    Dim val As Object = compareProperty.GetValue(item, Nothing)
                    Select Case w.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(w.ParameterValue) Then
                                isMatch = True
                            End If
                        Case Else
                            Exit Select
                    End Select
                End If

                If isMatch Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same, now reduced, list so calls can be chained.
        Return Me
    End Function
End Class
End Namespace
