''' <summary>
''' Defines database update "2012.513": Run passes the school key to the inherited MotherRun. The
''' overridden ChildRun first calls CriaCampo for a NotificacaoLimiteFaltas column on D_Configuracao
''' with "BIT NULL" and "0". It then runs PreencheDadosExtraNovosTurmas, followed by Migra_GamaIPs,
''' which is given this update's version string.
''' </summary>
Friend Class Prof_2012513
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.513"
    End Function
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 07, 09, 14, 41, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "NotificacaoLimiteFaltas", "D_Configuracao", "BIT NULL", "0")

        Dim Dados As New PreencheDadosExtraNovosTurmas
        Dim NovasIPsGamas As New Migra_GamaIPs(Version)

        Dados.Run()
        NovasIPsGamas.Run()
    End Sub

End Class
