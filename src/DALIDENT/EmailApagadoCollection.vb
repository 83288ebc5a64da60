' Adds an in-memory Filter to the ActiveList of EmailApagado rows. It applies the list's stored
' where conditions by reading properties through reflection and removes the items that fail.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Reflection
Imports SubSonic

Namespace DALIDENT
''' <summary>
''' Strongly-typed collection for the EmailApagado class.
''' </summary>
<Serializable()> _
Public Class EmailApagadoCollection
    Inherits ActiveList(Of EmailApagado, EmailApagadoCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EmailApagadoCollection</returns>
    Public Function Filter() As EmailApagadoCollection
        ' Walks backwards so that removing an item does not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EmailApagado = Me(i)
            For Each where As Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As PropertyInfo
                ' The lookup ignores case, so a database column name can match its property.
                pi = item.GetType.GetProperty(where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only Equals conditions filter; any other comparison keeps the item.
                    Select Case where.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(val, where.ParameterValue) Then remove = True
                        Case Else

                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' One failed condition removes the item, so the remaining conditions are
                    ' skipped.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

End Namespace
