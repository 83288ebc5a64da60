Imports System
Imports System.Collections.Generic
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the PeriodosFCT class.
    ''' </summary>
    <Serializable()> _
    Public Class PeriodosFCTCollection
        Inherits ActiveList(Of PeriodosFCT, PeriodosFCTCollection)

        ''' <summary>
        ''' Removes, in place, items whose property fails an Equals condition. Other comparisons
        ''' keep the item. ColumnName must match a property name, ignoring case, and the value must not
        ''' be Nothing.
        ''' </summary>
        Public Function Filter() As PeriodosFCTCollection
            ' Walks backwards so that removals do not shift the unvisited items.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As PeriodosFCT = Me(i)
                For Each wt As Where In Me.wheres
                    Dim shouldRemove As Boolean = False
                    Dim val As Object
                    Dim pi = item.GetType().GetProperty(wt.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        val = pi.GetValue(item, Nothing)
                        Select Case wt.Comparison
                            Case Comparison.Equals
                                If Not val.Equals(wt.ParameterValue) Then shouldRemove = True
                        End Select
                    End If
                    If shouldRemove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

    End Class

End Namespace
