Partial Public Class Actualizacoes_Scripts_Modulos

    ''' <summary>
    ''' Would build TMP_ModuloCurricular, the list of each standard module's internal code. That list
    ''' is given nowhere, so nothing is built and the modules keep CodigoInterno 0.
    ''' </summary>
    Public Shared Sub GeraTabela_TMP_ModuloCurricular(ByVal NomeProvider As String)
    End Sub

End Class
