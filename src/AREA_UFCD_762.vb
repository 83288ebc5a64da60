' Declares one part of a partial class with an empty parameterless constructor.
Imports GalmelioDal
Imports GalmelioMais.Core

Partial Public Class AREA_UFCD_762
    ''' <summary>
    ''' Runs nothing beyond the implicit base constructor call.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
