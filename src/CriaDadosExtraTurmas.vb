''' <summary>
''' Run requests a nullable TEXT column DadosExtra on DAL.Tables.Turma through CriaCampo and
''' SubSonicProvider; ChildRun is empty and Version returns an empty string.
''' </summary>
Class CriaDadosExtraTurmas
    Inherits AtualizacaoHelper

#Region "CONSTs"
    Const _PROVIDER_PROF = "SubSonicProvider"
#End Region

    Public Overrides Sub ChildRun(pkEscola As Integer)

    End Sub

    Public Overrides Function Version() As String
        Return ""
    End Function

    Public Sub Run()
        CriaCampo(_PROVIDER_PROF, "DadosExtra", DAL.Tables.Turma, "TEXT NULL", Nothing)
    End Sub


End Class
