''' <summary>
''' Adds three nullable VARCHAR(500) columns, EmailInstitucional, EmailInstitucionalPai and
''' EmailInstitucionalMae, to I_IdentAluno through the SubsonicProviderIdentificacao provider, with
''' no default value. Run hands the school key to the inherited MotherRun, ChildRun holds the column
''' work, and Version plus CreatedOn identify the update.
''' </summary>
Class Prof_2012562
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.562"

    Public Overrides Function Version() As String
        Return "2012.562"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 11, 4, 10, 20, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubsonicProviderIdentificacao", "EmailInstitucional", "I_IdentAluno", "VARCHAR(500) NULL", Nothing)
        CriaCampo("SubsonicProviderIdentificacao", "EmailInstitucionalPai", "I_IdentAluno", "VARCHAR(500) NULL", Nothing)
        CriaCampo("SubsonicProviderIdentificacao", "EmailInstitucionalMae", "I_IdentAluno", "VARCHAR(500) NULL", Nothing)
    End Sub

End Class
