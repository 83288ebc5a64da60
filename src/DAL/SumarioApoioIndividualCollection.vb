Option Strict On
Option Explicit On

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
''' <summary>
''' Collection class which is strongly typed and is used as the return type for Linq Queries.
''' </summary>
<Serializable()>
Public Class SumarioApoioIndividualCollection
    Inherits ActiveList(Of SumarioApoioIndividual, SumarioApoioIndividualCollection)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>SumarioApoioIndividualCollection</returns>
    Public Function Filter() As SumarioApoioIndividualCollection
        ' Walks backward so removing an item doesn't shift indices still to visit.
        For i = Me.Count - 1 To 0 Step -1
            Dim item As SumarioApoioIndividual = Me(i)
            For Each e As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                Dim property1 = item.GetType().GetProperty(e.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If property1.CanRead Then
                    Dim val = property1.GetValue(item, Nothing)
                    ' Only equality criteria filter; any other comparison never removes an item.
                    Select Case e.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(val, e.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' One failed criterion removes the item, so its remaining criteria are
                    ' skipped.
                    Exit For
                End If
            Next
        Next
        ' Returns this same collection, filtered in place, not a copy.
        Return Me
    End Function

End Class
End Namespace
