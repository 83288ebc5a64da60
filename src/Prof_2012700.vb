''' <summary>
''' Update step whose ChildRun calls Utils.GaranteDisciplinasTecnicasBase and then
''' Utils.GaranteNovasDisciplinasTecnicasCursosUC with two zero arguments. Both use SubSonicProvider
''' and the _LogVersao label. Run passes control to the inherited MotherRun.
''' </summary>
Friend Class Prof_2012700
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.700"
    Public Overrides Function Version() As String
        Return "2012.700"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 7, 21, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Utils.GaranteDisciplinasTecnicasBase("SubSonicProvider", _LogVersao)
        Utils.GaranteNovasDisciplinasTecnicasCursosUC("SubSonicProvider", _LogVersao, 0, 0)
    End Sub

End Class
