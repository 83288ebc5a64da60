Imports GalmelioMais.Core
Imports SubSonic

Partial Public Class Actualizacoes_Funcoes3

    ''' <summary>The key of the course's matrix row for the discipline at that position, or 0.</summary>
    Public Shared Function DaIDMatrizPeloCursoDisciplina(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDDisciplina As Integer, ByVal Ordem As Integer) As Integer
        ' A matrix row matches only when course, discipline and position (Ordem) all equal the
        ' given values, so the same discipline at another position is not found.
        Dim s As String = "SELECT PK_MatrizCurricular FROM C_MatrizCurricular WHERE (FK_Curso = @IDCurso) AND (FK_Disciplina = @IDDisciplina) AND (Ordem = @Ordem)"
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, s, SQL.Parameter("IDCurso", IDCurso), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("Ordem", Ordem))
        ' No match yields 0 rather than an error.
        If dt.Rows.Count = 0 Then Return 0
        ' With several matches, the first returned row's key is used.
        Return CInt(dt.Rows(0)(0))
    End Function

End Class
