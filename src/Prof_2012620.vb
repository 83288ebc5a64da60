Imports GalmelioMais.Core

''' <summary>
''' Every member returns fixed values, so an instance holds no state beyond constants.
''' </summary>
Friend Class Prof_2012620
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.620"

    Public Overrides Function Version() As String
        Return "2012.620"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' This is a fixed timestamp rather than the current time, so every read returns the
            ' same value.
            Return New Date(2023, 5, 11, 11, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Passes pkEscola unchanged to the base class's MotherRun; this update's own schema change
        ' lives in ChildRun.
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Adds InscricaoPorProgramaExterno as a nullable BIT, so readers must handle NULL as well
        ' as 0 and 1.
        MyBase.CriaCampo("SubSonicProvider", "InscricaoPorProgramaExterno", "M_ProvaRecuperacao", "BIT NULL", 0)
    End Sub
End Class
