' Gives AREA_UFCD_341 a public parameterless constructor whose body does nothing.
Imports SubSonic
Imports SubSonic.Schema
Imports SubSonic.DataProviders

Partial Public Class AREA_UFCD_341

    Public Sub New()
    End Sub

End Class
