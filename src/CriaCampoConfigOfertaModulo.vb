''' <summary>
''' Run calls CriaCampo to define a nullable TEXT column ModulosNaoLecionados on
''' DAL.Tables.ProfessorTurno through SubSonicProvider; ChildRun is empty and Version returns an
''' empty string.
''' </summary>
Class CriaCampoConfigOfertaModulo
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
        CriaCampo(_PROVIDER_PROF, "ModulosNaoLecionados", DAL.Tables.ProfessorTurno, "TEXT NULL", Nothing)

    End Sub


End Class
