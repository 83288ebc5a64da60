' Holds a typed list of EscolasMISI records and narrows it in memory against the criteria in
' wheres, removing each item whose property, found by column name ignoring case, does not equal an
' equality criterion's value. Other comparisons never remove an item, and the same collection
' instance is returned.
Option Explicit On
Option Infer Off

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EscolasMISI class.
''' </summary>
<Serializable()> _
Public Class EscolasMISICollection
    Inherits SubSonic.ActiveList(Of EscolasMISI, EscolasMISICollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EscolasMISICollection</returns>
    Public Function Filter() As EscolasMISICollection
        ' Iterating backwards keeps the unvisited indexes valid after a removal.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EscolasMISI = Me(i)
            For Each test As SubSonic.Where In wheres
                Dim toRemove As Boolean = False
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case test.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Calls Equals on the property value itself, so types must match: an
                            ' Integer 5 does not equal a Long 5.
                            If Not val.Equals(test.ParameterValue) Then
                                toRemove = True
                            End If
                    End Select
                End If
                If toRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class

End Namespace
