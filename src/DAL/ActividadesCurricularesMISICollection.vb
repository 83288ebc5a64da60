' Holds a SubSonic list of ActividadesCurricularesMISI records and can prune it in memory against
' the list's Where conditions, matching each condition's column name to a public property by
' reflection, ignoring case.
Imports SubSonic

Namespace DAL
    <Serializable()> _
    Public Class ActividadesCurricularesMISICollection
        Inherits ActiveList(Of ActividadesCurricularesMISI, ActividadesCurricularesMISICollection)

        Public Sub New()
        End Sub

        Public Function Filter() As ActividadesCurricularesMISICollection
            ' The loop runs backwards so that a Remove never shifts items not yet visited. An item
            ' is dropped at its first failed Equals condition; any other comparison type never
            ' removes an item.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ActividadesCurricularesMISI = Me.Item(i)
                For Each Where As Where In wheres
                    Dim remove As Boolean = False

                    Dim propertyInfo As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propertyInfo.CanRead Then
                        Dim columnValue As Object = propertyInfo.GetValue(item, Nothing)

                        Select Case Where.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(columnValue, Where.ParameterValue) Then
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


            Return Me
        End Function
    End Class
End Namespace
