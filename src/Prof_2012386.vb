''' <summary>
''' Database update step "2012.386": Run passes the school key to the inherited MotherRun, and
''' ChildRun creates area UFCD_811_V5 through "SubSonicProvider", passing this same version string.
''' </summary>
Class Prof_2012386
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Public Overrides Sub ChildRun(pkEscola As Integer)
        UpdatesProfissional.AREA_UFCD_811_V5.CriaAreaUFCD_811_V5("SubSonicProvider", "2012.386")
    End Sub
    Public Overrides Function Version() As String
        ' ChildRun passes the same literal, so changing one means changing both.
        Return "2012.386"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 08, 01, 12, 10, 0)
        End Get
    End Property
    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class 'Prof_2012386
