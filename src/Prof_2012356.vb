''' <summary>
''' Adds two columns, Grau_Positivo and Grau_Descricao, to M_MatriculaComportamentoAluno through
''' CriaCampo, using the SubSonicProviderIdentificacao connection name.
''' </summary>
Class Prof_2012356
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Grau_Positivo is declared BIT NULL with 0 as the last argument, and Grau_Descricao is
        ' declared VARCHAR(1000) NULL with an empty quoted string.
        CriaCampo("SubSonicProviderIdentificacao", "Grau_Positivo", "M_MatriculaComportamentoAluno", "BIT NULL", "0")
        CriaCampo("SubSonicProviderIdentificacao", "Grau_Descricao", "M_MatriculaComportamentoAluno", "VARCHAR(1000) NULL", "''")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.356"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 1, 17, 18, 40, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
