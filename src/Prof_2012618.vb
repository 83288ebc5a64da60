' Widens the CreatedBY and ModifiedBY columns of M_TempoTipoFalta to VARCHAR(255) NULL through the
' base helper AlterarTamanhoCampoNaTabela, passing "SubsonicProvider" as its first argument. Run
' hands the work to MotherRun, and ChildRun holds only these two calls.
Imports GalmelioMais.Core

Friend Class Prof_2012618
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.618"

    Public Overrides Function Version() As String
        Return "2012.618"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 3, 16, 10, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        MyBase.AlterarTamanhoCampoNaTabela("SubsonicProvider", "M_TempoTipoFalta", "CreatedBY", "VARCHAR(255) NULL")
        MyBase.AlterarTamanhoCampoNaTabela("SubsonicProvider", "M_TempoTipoFalta", "ModifiedBY", "VARCHAR(255) NULL")
    End Sub
End Class
