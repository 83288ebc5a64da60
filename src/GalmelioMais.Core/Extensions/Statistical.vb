Namespace Extensions.Statistical

    Public Module Average

        ''' <summary>
        ''' The arithmetic mean of values; 0 when there are none.
        ''' </summary>
        Public Function Mean(values As IEnumerable(Of Integer)) As Double
            If values Is Nothing OrElse Not values.Any() Then Return 0
            Return values.Average()
        End Function

    End Module

End Namespace
