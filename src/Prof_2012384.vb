''' <summary>
''' Update 2012.384, whose run step hands all database work to CriaAreaUFCD_813_V2, passing the
''' SubSonic provider name and a label for this update. Run forwards pkEscola to the inherited
''' MotherRun.
''' </summary>
Friend Class Prof_2012384
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        UpdatesProfissional.AREA_UFCD_813_V2.CriaAreaUFCD_813_V2("SubSonicProvider", "Atualizacao 2012.384")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.384"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 7, 28, 12, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
