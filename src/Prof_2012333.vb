''' <summary>
''' Renames two vocational courses by calling Actualizacoes_Funcoes.CorrigeNomeCurso with each
''' current name and its replacement.
''' </summary>
Class Prof_2012333
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Each call passes the current name first and the new name second, both fixed, on the same
        ' provider; pkEscola is not used.
        Actualizacoes_Funcoes.CorrigeNomeCurso("SubSonicProvider", "Técnico de Restauração - Restaurante - Bar (A Partir De 2015/2016)", "Técnico de Restaurante/Bar (A Partir De 2015/2016)")
        Actualizacoes_Funcoes.CorrigeNomeCurso("SubSonicProvider", "Técnico de Restauração - Cozinha - Pastelaria (A Partir De 2015/2016)", "Técnico de Cozinha/Pastelaria (A Partir De 2015/2016)")

    End Sub

    Public Overrides Function Version() As String

        Return "2012.333"

    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 8, 11, 23, 40, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run

        ' As in the other updates, the IUpdateBD entry point forwards to the inherited MotherRun.
        MotherRun(pkEscola)

    End Sub




End Class
