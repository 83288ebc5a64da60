''' <summary>
''' Adds two nullable BIT columns, SumariosFCTPorAluno and SumariosPAPPorAluno, to D_Configuracao
''' through CriaCampo, each passing 0 as the last argument; Run passes the school key to the
''' inherited MotherRun, and ChildRun ignores pkEscola.
''' </summary>
Class Prof_2012449
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.449"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2018, 6, 25, 11, 15, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        CriaCampo("SubSonicProvider", "SumariosFCTPorAluno", "D_Configuracao", "BIT NULL", 0)
        CriaCampo("SubSonicProvider", "SumariosPAPPorAluno", "D_Configuracao", "BIT NULL", 0)

    End Sub

End Class
