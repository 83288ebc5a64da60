Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>
    ''' Range and membership tests on any value.
    ''' </summary>
    Public Module Comparables

        ''' <summary>
        ''' True when value lies between min and max, both included.
        ''' </summary>
        <Extension()>
        Public Function Between(Of T As IComparable(Of T))(value As T, min As T, max As T) As Boolean
            Return value.CompareTo(min) >= 0 AndAlso value.CompareTo(max) <= 0
        End Function

        ''' <summary>
        ''' True when value equals one of values.
        ''' </summary>
        <Extension()>
        Public Function IsIn(Of T)(value As T, ParamArray values() As T) As Boolean
            Return values.Contains(value)
        End Function

    End Module

End Namespace
