' Adds two nullable DATETIME columns, DataInicio and DataFim, to D_EpocasRecuperacao through the
' base helper CriaCampo, passing Nothing as the last argument. Run hands the work to MotherRun.
Imports System.ComponentModel
Imports GalmelioMais.Core

Friend Class Prof_2012624
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.624"

    Public Overrides Function Version() As String
        Return "2012.624"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 6, 28, 17, 55, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        MyBase.CriaCampo("SubSonicProvider", "DataInicio", "D_EpocasRecuperacao", "DATETIME NULL", Nothing)
        MyBase.CriaCampo("SubSonicProvider", "DataFim", "D_EpocasRecuperacao", "DATETIME NULL", Nothing)
    End Sub
End Class
