Partial Public Class Actualizacoes_Scripts

    ''' <summary>The same step as Actualizacoes_Scripts_Modulos.GeraTabela_TMP_ModuloCurricular.</summary>
    Public Shared Sub GeraTabela_TMP_ModuloCurricular(ByVal NomeProvider As String)
        ' The Modulos method called here has an empty body, so this forwarding call changes no
        ' table.
        Actualizacoes_Scripts_Modulos.GeraTabela_TMP_ModuloCurricular(NomeProvider)
    End Sub

End Class
