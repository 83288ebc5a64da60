Imports SubSonic

Namespace DAL

    Partial Public Class ImpressoesServiceNew

        ''' <summary>
        ''' The list of modules completed and overdue: one row per student (Processo, Aluno) and
        ''' subject of ListaDisciplinas ("IDDisciplina#..." entries) enrolled in the classes of
        ''' ListaTurmas, with the subject's modules in their order in the cells M1 to M16: the grade
        ''' of a completed module (above the course's highest failing grade), empty for one still
        ''' overdue. IDAluno other than 0 keeps that student only. The callers (the merit average of
        ''' MatriculaServiceNew) say nothing of IDEscola and the three flags, so they change nothing.
        ''' </summary>
        Public Function ImprimirRelacaoModulosConcluidosAtraso(ByVal IDTurma As Integer, ByVal ListaTurmas As List(Of Integer), ByVal ListaDisciplinas As List(Of String), ByVal IDEscola As Integer,
                                                               ByVal Opcao1 As Boolean, ByVal Opcao2 As Boolean, ByVal Opcao3 As Boolean, ByVal IDAluno As Integer) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Processo", GetType(Integer))
            dt.Columns.Add("Aluno", GetType(String))
            dt.Columns.Add("Disciplina", GetType(String))
            For i As Integer = 1 To 16
                dt.Columns.Add("M" & i, GetType(String))
            Next

            Dim Disciplinas As List(Of Integer) = ListaDisciplinas.Select(Function(d) CInt(Split(d, "#")(0))).ToList()
            If ListaTurmas.Count = 0 OrElse Disciplinas.Count = 0 Then Return dt
            Dim NotaMaximaNegativa As Double = CursoService.GetNotaMaximaNegativa(IDTurma)

            Dim q = DB.Select(Matricula.Fk_AlunoColumn.QualifiedName, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, Disciplina.NomeExtensoColumn.QualifiedName,
                              LinhaMatriculaModulo.NotaColumn.QualifiedName, DistribuicaoModulo.OrdemColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                .Where(OfertaCurricular.Fk_TurmaColumn).In(ListaTurmas) _
                .And(MatrizCurricular.Fk_DisciplinaColumn).In(Disciplinas)
            If IDAluno <> 0 Then q = q.And(Matricula.Fk_AlunoColumn).IsEqualTo(IDAluno)
            Dim Modulos As DataTable = q.OrderAsc(DistribuicaoModulo.OrdemColumn.QualifiedName).ExecuteDataSet().Tables(0)

            For Each Grupo In Modulos.Rows.Cast(Of DataRow)().GroupBy(Function(r) Tuple.Create(CInt(r(0)), CInt(r(1))))
                Dim Aluno As New DALIDENT.IdentAluno(Grupo.Key.Item1)
                Dim linha As DataRow = dt.NewRow()
                linha("Processo") = Aluno.NumeroProcesso
                linha("Aluno") = Aluno.Nome
                linha("Disciplina") = Grupo.First()(2)
                Dim i As Integer = 0
                For Each m As DataRow In Grupo.Take(16)
                    i += 1
                    linha("M" & i) = If(Not IsDBNull(m(3)) AndAlso CDbl(m(3)) > NotaMaximaNegativa, CStr(m(3)), "")
                Next
                dt.Rows.Add(linha)
            Next
            Return dt
        End Function

    End Class

End Namespace
