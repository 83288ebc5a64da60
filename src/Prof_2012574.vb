''' <summary>
''' Adds three columns to I_IdentAluno through the SubSonicProviderIdentificacao provider, none with
''' a default: MaeAntigaAluna and PaiAntigoAluno as nullable BIT, and MaeNomeSolteira as nullable
''' VARCHAR(1000). Run passes the school key to the inherited MotherRun.
''' </summary>
Class Prof_2012574
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.574"

    Public Overrides Function Version() As String
        Return "2012.574"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 1, 7, 10, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CriaCampo("SubSonicProviderIdentificacao", "MaeAntigaAluna", "I_IdentAluno", "BIT NULL", Nothing)
        CriaCampo("SubSonicProviderIdentificacao", "PaiAntigoAluno", "I_IdentAluno", "BIT NULL", Nothing)
        CriaCampo("SubSonicProviderIdentificacao", "MaeNomeSolteira", "I_IdentAluno", "VARCHAR(1000) NULL", Nothing)

    End Sub

End Class
