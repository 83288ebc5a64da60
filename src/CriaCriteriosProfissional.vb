''' <summary>
''' Run delegates to a private step that requests a nullable FLOAT column NotaCriterios on
''' M_LinhaMatriculaModulo through CriaCampo; ChildRun is empty and Version returns an empty string.
''' </summary>
Class CriaCriteriosProfissional
    Inherits AtualizacaoHelper


    Public Overrides Sub ChildRun(pkEscola As Integer)

    End Sub

    Public Overrides Function Version() As String
        Return ""
    End Function

    Public Sub Run()
        CriaColunaNotaCritProfissional()
    End Sub

    Private Sub CriaColunaNotaCritProfissional()
        CriaCampo("SubSonicProvider", "NotaCriterios", "M_LinhaMatriculaModulo", "FLOAT NULL", Nothing)
    End Sub


End Class
