''' <summary>
''' Update step whose ChildRun passes Actualizacoes_Funcoes.CorrigeNomeCurso the SubSonicProvider
''' name, a course name and its replacement. The two names differ only by the extra r in
''' Ouriversaria. Run passes control to the inherited MotherRun.
''' </summary>
Friend Class Prof_2012701
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.701"
    Public Overrides Function Version() As String
        Return "2012.701"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 7, 22, 11, 53, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


    Public Overrides Sub ChildRun(pkEscola As Integer)
        Actualizacoes_Funcoes.CorrigeNomeCurso("SubSonicProvider", "Técnico de Ouriversaria (A Partir De 2015/2016)", "Técnico de Ourivesaria (A Partir De 2015/2016)")
    End Sub

End Class
