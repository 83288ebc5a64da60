Partial Public Class Actualizacoes_Scripts_Disciplinas

    ''' <summary>
    ''' Fills the new D_DisciplinasMISI with the MISI subjects, from the MISI subject sheet next to
    ''' the program (Actualizacoes_Excel.ColocaDisciplinasMISI).
    ''' </summary>
    Public Shared Sub ColocaDisciplinasNaTabela(ByVal NomeProvider As String)
        Actualizacoes_Excel.ColocaDisciplinasMISI(NomeProvider, False, "")
    End Sub

End Class
