' Supplies this partial class with an explicit, empty parameterless constructor.
Imports SubSonic
Imports LorroTix
Imports System.Data.SqlClient

Partial Public Class Actualizacoes_Scripts_VerificaNovasDisciplinas

    ''' <summary>
    ''' Construction only calls the base constructor and runs field initializers.
    ''' </summary>
    Sub New()

    End Sub

End Class
