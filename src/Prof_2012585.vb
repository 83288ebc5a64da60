' Defines a versioned update step that adds four nullable VARCHAR(50) columns to I_IdentAluno. Run
' forwards the school key to the base class's MotherRun, and ChildRun issues the four CriaCampo
' calls in sequence.
Imports GalmelioMais.Core

Friend Class Prof_2012585
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.585"

    Public Overrides Function Version() As String
        Return "2012.585"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 7, 27, 15, 30, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The calls differ only in column name; each uses the SubSonicProviderIdentificacao provider
    ''' and passes Nothing as its last argument.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' [INOVARPROF-2366]
        CriaCampo("SubSonicProviderIdentificacao", "NissPai",
                  "I_IdentAluno", "VARCHAR(50) NULL", Nothing)

        CriaCampo("SubSonicProviderIdentificacao", "SnsPai",
                  "I_IdentAluno", "VARCHAR(50) NULL", Nothing)

        CriaCampo("SubSonicProviderIdentificacao", "NissMae",
                  "I_IdentAluno", "VARCHAR(50) NULL", Nothing)

        CriaCampo("SubSonicProviderIdentificacao", "SnsMae",
                  "I_IdentAluno", "VARCHAR(50) NULL", Nothing)

    End Sub

End Class
