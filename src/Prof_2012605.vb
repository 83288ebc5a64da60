' Clears DataCartaCurso in M_Habilitacao wherever it holds a date in 1900, setting it to NULL with
' a single UPDATE.
Imports GalmelioMais.Core

Friend Class Prof_2012605

    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.605"

    Public Overrides Function Version() As String
        Version = "2012.605"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 7, 15, 17, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Rows that are already NULL fail the YEAR test and stay untouched, so a rerun changes
        ' nothing, and every date in 1900 is cleared, not just the first day.
        Dim str As String = "UPDATE m_habilitacao SET datacartacurso = NULL where year(datacartacurso)=1900 "

        SQL.X([Shared].BdItem.SubSonicProvider, str, SQL.EmptyParam)
    End Sub

End Class
