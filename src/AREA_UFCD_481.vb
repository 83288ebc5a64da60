' Contributes a public parameterless constructor that does nothing to this partial class.
Partial Public Class AREA_UFCD_481
    Public Sub New()
    End Sub
End Class
