''' <summary>
''' Adds the nullable BIT column MomentoAtivo to D_SinteseIntercalarMomento through the
''' SubSonicProvider connection, with no default. Run passes the school key to the inherited
''' MotherRun.
''' </summary>
Class Prof_2012570
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.570"

    Public Overrides Function Version() As String
        Return "2012.570"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 12, 3, 17, 20, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "MomentoAtivo", "D_SinteseIntercalarMomento", "BIT NULL", Nothing)
    End Sub

End Class
