' Holds DistribuicaoModulo records in a SubSonic ActiveList. Filter narrows a list that has
' already been loaded, working in memory and scanning backward so removals skip nothing. It
' removes each item whose property value differs from any Equals criterion and returns the same
' list.
Imports BriteRix.DAL
Imports System
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the DistribuicaoModulo class.
''' </summary>
<Serializable()> _
Public Class DistribuicaoModuloCollection
    Inherits ActiveList(Of DistribuicaoModulo, DistribuicaoModuloCollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>DistribuicaoModuloCollection</returns>
    Public Function Filter() As DistribuicaoModuloCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DistribuicaoModulo = Me(i)
            For Each where As Where In Me.wheres
                Dim isMatch As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' An item is removed when its value differs, type included, from the
                            ' criterion's ParameterValue. An Integer 2 therefore does not match a
                            ' String "2".
                            If Not val.Equals(where.ParameterValue) Then
                                isMatch = True
                            End If
                    End Select
                End If
                If isMatch Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

End Namespace
