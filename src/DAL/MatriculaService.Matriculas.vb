Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' The look-ups of a student's enrolment in a class that the other pieces of MatriculaService,
    ''' MatriculaServiceNew, Sige3Service and EstatutoAlunoService call.
    ''' </summary>
    Partial Public Class MatriculaService

        ''' <summary>
        ''' The student's enrolment with a line in the class, limited to the grouper when one is
        ''' given; 0 when there is none. With several, the first returned is used.
        ''' </summary>
        Public Function DaIDMatriculaAluno(ByVal IDAluno As Integer, ByVal IDTurma As Integer, Optional ByVal AgrupadorDeMatricula As String = "") As Integer
            Dim Q As SqlQuery = DB.Select(New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy)) _
                    .From(Matricula.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno)
            If Trim(AgrupadorDeMatricula) <> "" Then Q = Q.And(Matricula.Columns.AgrupadorDeMatricula).IsEqualTo(AgrupadorDeMatricula)
            Dim DS As DataSet = Q.ExecuteDataSet()
            If DS.Tables(0).Rows.Count = 0 Then Return 0
            Return DS.Tables(0).Rows(0)("IDMatricula")
        End Function

        ''' <summary>
        ''' The situation (FK_SituacaoMatricula) of the student's line in the subject of the curricular
        ''' matrix in those classes, the latest school year's when there are several; 0 when there is
        ''' none or it has no situation.
        ''' </summary>
        Public Function GetSituacaoAlunoDisciplina(ByVal IDAluno As Integer, ByVal IDMatrizCurricular As Integer, ByVal ListaTurmas As List(Of Integer)) As Integer
            If ListaTurmas.Count = 0 Then Return 0
            Dim DS As DataSet = DB.Select(LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName).From(LinhaMatricula.Schema) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .Where(OfertaCurricular.Fk_TurmaColumn).In(ListaTurmas) _
                    .And(DistribuicaoCurricular.Fk_MatrizCurricularColumn).IsEqualTo(IDMatrizCurricular) _
                    .And(Matricula.Fk_AlunoColumn).IsEqualTo(IDAluno) _
                    .OrderDesc(Turma.AnoLectivoColumn.QualifiedName).ExecuteDataSet()
            If DS.Tables(0).Rows.Count = 0 OrElse IsDBNull(DS.Tables(0).Rows(0)(0)) Then Return 0
            Return CInt(DS.Tables(0).Rows(0)(0))
        End Function

        ''' <summary>True when the student has an enrolment in the class.</summary>
        Public Function VerificaAlunoMatriculado(ByVal IDAluno As Integer, ByVal IDTurma As Integer) As Boolean
            Return DaIDMatriculaAluno(IDAluno, IDTurma) <> 0
        End Function

        ''' <summary>
        ''' Puts the student down for the recovery exam of the module line, once: a line that already
        ''' has its ProvaRecuperacao row is left as it is.
        ''' </summary>
        Private Sub InsereAlunoProvaRecuperacao(ByVal PK_LinhaMatriculaModulo As Integer, ByVal AnoLectivo As Integer, ByVal IDEscola As Integer, ByVal Utilizador As String)
            Dim Prova As New ProvaRecuperacao(ProvaRecuperacao.Columns.Fk_LinhaMatriculaModulo, PK_LinhaMatriculaModulo)
            If Not Prova.IsNew Then Exit Sub
            Dim DS As DataSet = DB.Select(Matricula.Columns.Fk_Aluno, OfertaCurricular.Columns.Fk_Turma, MatrizCurricular.Columns.Fk_Disciplina, DistribuicaoModulo.Columns.Fk_ModuloCurricular) _
                    .From(LinhaMatriculaModulo.Schema) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).IsEqualTo(PK_LinhaMatriculaModulo) _
                    .ExecuteDataSet()
            If DS.Tables(0).Rows.Count = 0 Then Exit Sub
            Dim R As DataRow = DS.Tables(0).Rows(0)
            Prova = New ProvaRecuperacao(0)
            Prova.AnoLectivo = AnoLectivo
            Prova.Fk_LinhaMatriculaModulo = PK_LinhaMatriculaModulo
            Prova.Fk_Aluno = R(Matricula.Columns.Fk_Aluno)
            Prova.Fk_Turma = R(OfertaCurricular.Columns.Fk_Turma)
            Prova.Fk_Disciplina = R(MatrizCurricular.Columns.Fk_Disciplina)
            Prova.Fk_Modulo = R(DistribuicaoModulo.Columns.Fk_ModuloCurricular)
            Prova.Save(Mid(Utilizador, 1, 50))
        End Sub

        ''' <summary>
        ''' Adds to the table of an enrolment line's module grades the student's module lines of the same
        ''' subject and training component in the other classes of the course (its other years), in the
        ''' table's own columns and with zero-hour modules left out, so that the caller keeps, of a module
        ''' found in several years, the latest one. AnoCurricular123 only names the years and plays no part.
        ''' </summary>
        Private Sub VerificaExistemModulosAnoAnterior(ByVal DS As DataSet, ByVal PKAluno As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer, ByVal IDOfertaCurricular As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoCurricular123 As Boolean, ByVal IDLinhaMatricula As Integer)
            Dim NumeroOfertaCurso As Integer = New Turma(New OfertaCurricular(IDOfertaCurricular).Fk_Turma).NumeroOfertaCurso
            Dim Codigo As String = If(OrdemNaturalModulos, Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Codigo, Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem)
            Dim Ordem As String = If(OrdemNaturalModulos, Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero, Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem)
            Dim Anteriores As DataTable = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, Codigo & " AS Codigo", ModuloCurricular.Columns.Pk_ModuloCurricular,
                                                LinhaMatriculaModulo.Columns.Nota, LinhaMatriculaModulo.Columns.DataNota, Ordem & " AS Ordem",
                                                LinhaMatriculaModulo.Columns.ProvaRecuperacao, LinhaMatriculaModulo.Columns.NotaPorEquivalencia,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria,
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Designacao & " AS NomeModulo",
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Codigo & " AS CodigoModulo",
                                                ModuloCurricular.NumeroColumn.QualifiedName, LinhaMatriculaModulo.Columns.NotaObs).From(LinhaMatriculaModulo.Schema) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                    .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                    .Where(LinhaMatricula.Columns.Fk_OfertaTurno).In(getPKsOfertaTurno3AnosDisciplina(IDDisciplina, IDComponenteFormacao, NumeroOfertaCurso)) _
                    .And(Matricula.Columns.Fk_Aluno).IsEqualTo(PKAluno) _
                    .And(LinhaMatricula.Columns.Pk_LinhaMatricula).IsNotEqualTo(IDLinhaMatricula) _
                    .And(DistribuicaoModulo.Columns.CargaHoraria).IsNotEqualTo(0) _
                    .ExecuteDataSet().Tables(0)
            Dim Tabela As DataTable = DS.Tables(0)
            For Each r As DataRow In Anteriores.Rows
                If Tabela.Select("Pk_LinhaMatriculaModulo = " & r(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo)).Length > 0 Then Continue For
                Dim Nova As DataRow = Tabela.NewRow()
                For Each c As DataColumn In Tabela.Columns
                    If Anteriores.Columns.Contains(c.ColumnName) Then Nova(c.ColumnName) = r(c.ColumnName)
                Next
                Tabela.Rows.Add(Nova)
            Next
            Tabela.AcceptChanges()
        End Sub

    End Class
End Namespace
