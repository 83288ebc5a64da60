Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Namespace DAL
''' <summary>
''' The subjects of a student's qualification: for each subject of the course that the student is
''' enrolled in, over the (up to three) classes of the course's cycle, the enrolment line of its
''' latest year, with its final classification. Grades are rounded as the qualification sheets show them.
''' </summary>
Partial Public Class HabilitacaoService

    ''' <summary>
    ''' One row per subject and training component, ordered by the curricular matrix: Pk_Disciplina,
    ''' NomeExtenso, Horas, Turno, Ordem, FK_ComponenteFormacao, Pk_OfertaCurricular, PK_LinhaMatricula,
    ''' ClassificacaoFinal, ObservacoesClassifDisciplina. A non-empty AgrupadorDeMatricula keeps only
    ''' the enrolments of that grouping (a student enrolled more than once in the class).
    ''' </summary>
    Public Function DaListaDisciplinasHabilitacoesDataTable(IDTurma As Integer, IDAluno As Integer, IDEscola As Integer, CodigoEscolaMISI As String, AgrupadorDeMatricula As String) As DataTable
        Dim turmas = (New TurmaService).DaLista3TurmasCurso(IDTurma, IDEscola).Where(Function(t) t <> 0).ToList
        If Not turmas.Contains(IDTurma) Then turmas.Add(IDTurma)
        Dim consulta = "SELECT " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & MatrizCurricular.CargaHorariaTotalColumn.QualifiedName & " AS Horas, " &
            OfertaTurno.NumeroColumn.QualifiedName & " AS Turno, " & MatrizCurricular.OrdemColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " &
            OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & ", " & LinhaMatricula.ClassificacaoFinalColumn.QualifiedName & ", " &
            LinhaMatricula.ObservacoesClassifDisciplinaColumn.QualifiedName & ", " & DistribuicaoCurricular.AnoColumn.QualifiedName & " " &
            "FROM " & Tables.LinhaMatricula & " INNER JOIN " & Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName &
            " INNER JOIN " & Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName &
            " INNER JOIN " & Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName &
            " INNER JOIN " & Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName &
            " INNER JOIN " & Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName &
            " INNER JOIN " & Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName &
            " WHERE " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(turmas, "") & " AND " & Matricula.Fk_AlunoColumn.QualifiedName & " = @IDAluno" &
            If(String.IsNullOrEmpty(AgrupadorDeMatricula), "", " AND " & Matricula.AgrupadorDeMatriculaColumn.QualifiedName & " = @Agrupador") &
            " ORDER BY " & MatrizCurricular.OrdemColumn.QualifiedName & ", " & DistribuicaoCurricular.AnoColumn.QualifiedName & " DESC"
        Dim linhas As DataTable = SQL.Q(BdItem.Profissional, consulta, SQL.Parameter("IDAluno", IDAluno), SQL.Parameter("Agrupador", If(AgrupadorDeMatricula, "")))
        Dim result As DataTable = linhas.Clone()
        Dim vistas As New HashSet(Of String)
        For Each row As DataRow In linhas.Rows
            If vistas.Add(row("PK_Disciplina") & "#" & row("FK_ComponenteFormacao")) Then result.ImportRow(row)
        Next
        Return result
    End Function

    ''' <summary>The rows of DaListaDisciplinasHabilitacoesDataTable as DTOs.</summary>
    Public Function DaListaDisciplinasHabilitacoes(IDTurma As Integer, IDAluno As Integer, IDEscola As Integer, CodigoEscolaMISI As String, AgrupadorDeMatricula As String) As List(Of DALDTOs.DTODisciplinasHabilitacoes)
        Return DaListaDisciplinasHabilitacoesDataTable(IDTurma, IDAluno, IDEscola, CodigoEscolaMISI, AgrupadorDeMatricula).Rows.Cast(Of DataRow).Select(Function(r) New DALDTOs.DTODisciplinasHabilitacoes(
            r.Try("PK_Disciplina", 0), r.Try("NomeExtenso", ""), r.Try("Horas", 0.0), 0, r.Try("Turno", 0).ToString(), r.Try("Ordem", 0), "",
            r.Try("PK_OfertaCurricular", 0), r.Try("PK_LinhaMatricula", 0), r.Try("ClassificacaoFinal", 0.0), 0, "", r.Try("FK_ComponenteFormacao", 0), r.Try("ObservacoesClassifDisciplina", ""))).ToList
    End Function

    ''' <summary>Rounds a grade to units, halves up (13.5 gives 14).</summary>
    Public Function ArredondaUnidade(Nota As Decimal) As Decimal
        Return Math.Round(Nota, 0, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>Rounds a grade to tenths, halves up (13.45 gives 13.5).</summary>
    Public Function ArredondaDecima(Nota As Decimal) As Decimal
        Return Math.Round(Nota, 1, MidpointRounding.AwayFromZero)
    End Function

End Class
End Namespace
