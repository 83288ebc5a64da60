' Gives the SumarioDTurmaDCurso list type an in-memory Filter that removes each item failing an
' Equals condition from the inherited wheres list and returns the same list.
Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the SumarioDTurmaDCurso class.
    ''' </summary>
    <Serializable()> _
    Public Class SumarioDTurmaDCursoCollection
        Inherits ActiveList(Of SumarioDTurmaDCurso, SumarioDTurmaDCursoCollection)

#Region "Filter Method"
        ''' <summary>
        ''' Walks the list from the last index down, so Remove never shifts an index that has not
        ''' been visited yet.
        ''' </summary>
        Public Function Filter() As SumarioDTurmaDCursoCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As SumarioDTurmaDCurso = Me(i)
                For Each test As SubSonic.Where In wheres

                    Dim remove As Boolean = False
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi.CanRead Then Continue For
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case test.Comparison
                        Case Comparison.Equals
                            ' Object.Equals also compares the types of the boxed values, so an
                            ' Integer 3 and a Long 3 count as different.
                            If Not Object.Equals(val, test.ParameterValue) Then
                                remove = True
                            End If
                            Exit Select
                        Case Else
                            'other compare classes not implemented
                            Exit Select
                    End Select
                    If remove Then
                        Me.Remove(item)
                        ' Exit For leaves only the loop over conditions, and the outer loop moves
                        ' on to the previous index.
                        Exit For
                    End If

                Next
            Next
            Return Me
        End Function
#End Region

    End Class

End Namespace
