''' <summary>
''' Moves D_SinteseIntercalarMomento aside by renaming it to D_SinteseIntercalarMomento_Ununsed, but
''' only when it exists. It then changes FK_SinteseIntercalarMomento in P_ProfessorSinteseIntercalar
''' and M_EquipaPedagSinteseIntercalar to VARCHAR(100) NULL. The type changes run whether or not the
''' rename happened, so the two steps do not depend on each other.
''' </summary>
Class Prof_2012572
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.572"

    Public Overrides Function Version() As String
        Return "2012.572"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 12, 9, 16, 20, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        If VerificaExisteTabela("SubsonicProvider", "D_SinteseIntercalarMomento") Then
            AlteraNomeTabela("SubsonicProvider", "D_SinteseIntercalarMomento", "D_SinteseIntercalarMomento_Ununsed")
        End If

        AlteraTipoDeCampo("SubsonicProvider", "P_ProfessorSinteseIntercalar", "FK_SinteseIntercalarMomento", "VARCHAR(100) NULL")
        AlteraTipoDeCampo("SubsonicProvider", "M_EquipaPedagSinteseIntercalar", "FK_SinteseIntercalarMomento", "VARCHAR(100) NULL")

    End Sub

End Class
