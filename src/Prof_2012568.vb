''' <summary>
''' Adds the nullable VARCHAR(500) column ID_IGEFE to I_IdentAluno through the
''' SubSonicProviderIdentificacao provider, with no default. Run passes the school key to the
''' inherited MotherRun.
''' </summary>
Class Prof_2012568
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.568"

    Public Overrides Function Version() As String
        Return "2012.568"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 11, 17, 15, 15, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProviderIdentificacao", "ID_IGEFE", "I_IdentAluno", "VARCHAR(500) NULL", Nothing)
    End Sub

End Class
