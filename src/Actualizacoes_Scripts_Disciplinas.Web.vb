Partial Public Class Actualizacoes_Scripts_Disciplinas

    ''' <summary>
    ''' Fills the new D_DisciplinasMISI with the MISI subjects, from the MISI subject sheet next to
    ''' the program (Actualizacoes_Excel.ColocaDisciplinasMISI), and gives C_Disciplina the MISI code
    ''' columns that the sheet's import adds, also when there is no sheet to read.
    ''' </summary>
    Public Shared Sub ColocaDisciplinasNaTabela(ByVal NomeProvider As String)
        Actualizacoes_Excel.ColocaDisciplinasMISI(NomeProvider, False, "")
        Actualizacoes_Funcoes.CriaCampo("Cod_MISI", "C_Disciplina", "INT NULL", NomeProvider)
        Actualizacoes_Funcoes.CriaCampo("PodeMexerCodMISI", "C_Disciplina", "BIT NULL", NomeProvider)
    End Sub

End Class
