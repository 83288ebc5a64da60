' Adds a nullable BIT column NotificacaoLimiteFaltas to D_Configuracao through CriaCampo, passing
' 0 as its default argument. Run passes control to MotherRun, and the work is in ChildRun.
Imports GalmelioMais.Core
Friend Class Prof_2012523
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.523"

    Public Overrides Function Version() As String
        Return "2012.523"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 8, 5, 9, 20, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CriaCampo("SubSonicProvider", "NotificacaoLimiteFaltas", "D_Configuracao", "BIT NULL", "0")

    End Sub

End Class
