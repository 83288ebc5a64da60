' Provides the strongly typed SubSonic list for MatriculaAlunoFCT records. Its Filter method
' removes, in place and from back to front, each loaded item whose property fails an Equals
' condition from the collection's wheres. The property is found by case-insensitive reflection on
' the condition's column name, other comparisons keep the item, and the same collection is
' returned for chaining.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the MatriculaAlunoFCT class.
''' </summary>
<Serializable()> _
Public Class MatriculaAlunoFCTCollection
    Inherits ActiveList(Of MatriculaAlunoFCT, MatriculaAlunoFCTCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As MatriculaAlunoFCTCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MatriculaAlunoFCT = Me(i)
            For Each col As Where In wheres
                Dim remove As Boolean = False
                Dim pInfo As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pInfo.CanRead Then
                    Dim val As Object = pInfo.GetValue(item, Nothing)
                    Select Case col.Comparison
                        Case Comparison.Equals
                            ' Equals on boxed values is type-sensitive, so an Integer property
                            ' never matches a Long parameter holding the same number.
                            If Not val.Equals(col.ParameterValue) Then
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
