' Update step "2012.375" whose ChildRun passes the SubSonic provider name and that version text to
' CriaAreaUFCD_812_V3 through the Updates alias, while Run forwards to the inherited MotherRun.
Imports Updates = BriteRix.AREA_UFCD_812_V3

Class Prof_2012375
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Updates.CriaAreaUFCD_812_V3("SubSonicProvider", "2012.375")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.375"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 6, 27, 15, 21, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
