''' <summary>
''' Update step 2012.541 widens the Modalidade column of M_EstatutoAlunoMedidasCorrectivas and
''' M_EstatutoAlunoProvasRecuperacao in the main database to VARCHAR(8000); Run passes pkEscola to
''' the inherited MotherRun.
''' </summary>
Class Prof_2012541
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.541"

    Public Overrides Function Version() As String
        Return "2012.541"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 6, 29, 12, 25, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not read, so both columns change whichever school the step runs for.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        'Alterar o tamanho do campo na tabela M_EstatutoAlunoMedidasCorrectivas
        AlterarTamanhoCampoNaTabela("SubSonicProvider", "M_EstatutoAlunoMedidasCorrectivas", "Modalidade", "VARCHAR(8000)")

        'Alterar o tamanho do campo na tabela M_EstatutoAlunoProvasRecuperacao
        AlterarTamanhoCampoNaTabela("SubSonicProvider", "M_EstatutoAlunoProvasRecuperacao", "Modalidade", "VARCHAR(8000)")

    End Sub

End Class 'Prof_2012541
