' Gives the class a public parameterless constructor that runs no code.
Partial Public Class AREA_UFCD_542
    Public Sub New()
    End Sub
End Class
