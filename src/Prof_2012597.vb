' Adds five proposal-related columns to M_LinhaMatriculaModulo through CriaCampo. Only when
' PropostaDeNota was absent beforehand does it copy each nonzero Nota into the new columns. The
' existence check has to come before the CriaCampo calls: taken afterwards, it would find the
' column and the copy would not run.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Class Prof_2012597
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.597"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.597"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 12, 30, 11, 10, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' On a rerun the column already exists, so the copy step is skipped.
        Dim naoExisteCampoNota As Boolean = Not VerificaExisteCampoTabela("SubSonicProvider", "M_LinhaMatriculaModulo", "PropostaDeNota")

        CriaCampo("SubSonicProvider", "PropostaDeNota", "M_LinhaMatriculaModulo", "FLOAT NULL", "0")
        CriaCampo("SubSonicProvider", "DataPropostaDeNota", "M_LinhaMatriculaModulo", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "NotaImportadaPorProposta", "M_LinhaMatriculaModulo", "BIT NULL", "0")
        CriaCampo("SubSonicProvider", "DataImportouPropostaDeNota", "M_LinhaMatriculaModulo", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "UtilizadorImportouProposta", "M_LinhaMatriculaModulo", "VARCHAR(255) NULL", "''")

        If naoExisteCampoNota Then
            ' Each row with a nonzero Nota and a PropostaDeNota of 0 gets Nota as its proposal,
            ' DataNota in both date columns, 1 in NotaImportadaPorProposta and _LogVersao as the
            ' importing user.
            Dim s As String = "UPDATE M_LinhaMatriculaModulo SET PropostaDeNota = Nota, DataPropostaDeNota = DataNota, NotaImportadaPorProposta = 1, " &
                              "DataImportouPropostaDeNota = DataNota, UtilizadorImportouProposta = '" & _LogVersao & "' WHERE (PropostaDeNota = 0) AND (Nota <> 0) "
            SQL.X(BdItem.SubSonicProvider, s, SQL.EmptyParam)
        End If

    End Sub

End Class
