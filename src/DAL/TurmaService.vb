Imports BriteRix.DALDTOs
Imports SubSonic

Namespace DAL
''' <summary>
''' Look-ups about a class (M_Turma): the classes of the same course, its subjects and shifts,
''' its students and its name. A class reaches its enrolments through its curricular offers:
''' M_OfertaCurricular.FK_Turma, M_OfertaTurno, M_LinhaMatricula.FK_Matricula.
''' </summary>
Public Class TurmaService

    ''' <summary>
    ''' The classes of the class's course, one per year of the course, in the course's order: the
    ''' 1st, 2nd and 3rd year classes that share its NumeroOfertaCurso (FK_Ano 14, 15 and 16 are
    ''' the 10th to 12th years; other years go by school year). A year without a class gives 0,
    ''' so the list always holds three entries. A class without a course number stands alone.
    ''' </summary>
    Public Function DaLista3TurmasCurso(ByVal IDTurma As Integer, ByVal IDEscola As Integer) As List(Of Integer)
        Dim res As New List(Of Integer) From {0, 0, 0}
        Dim t As New Turma(IDTurma)
        If t.NumeroOfertaCurso = 0 Then
            res(0) = IDTurma
            Return res
        End If
        Dim ds As DataSet = DB.Select(Turma.Columns.Pk_Turma, Turma.Columns.Fk_Ano, Turma.Columns.AnoLectivo).From(Turma.Schema) _
            .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(t.NumeroOfertaCurso) _
            .OrderAsc(Turma.Columns.AnoLectivo, Turma.Columns.Fk_Ano).ExecuteDataSet()
        Dim rows As List(Of DataRow) = ds.Tables(0).Rows.Cast(Of DataRow)().ToList()
        If rows.Count = 0 Then rows.Add(Nothing)
        Dim primeiroAno As Integer = If(rows(0) Is Nothing, t.AnoLectivo, CInt(rows(0)(Turma.Columns.AnoLectivo)))
        For Each r As DataRow In rows
            If r Is Nothing Then Continue For
            Dim fkAno As Integer = CInt(r(Turma.Columns.Fk_Ano))
            Dim posicao As Integer = If(fkAno >= Ano._10ºAno AndAlso fkAno <= Ano._12ºAno, fkAno - Ano._10ºAno, CInt(r(Turma.Columns.AnoLectivo)) - primeiroAno)
            If posicao >= 0 AndAlso posicao <= 2 AndAlso res(posicao) = 0 Then res(posicao) = CInt(r(Turma.Columns.Pk_Turma))
        Next
        Return res
    End Function

    ''' <summary>The class of an enrolment (through its lines' offers), 0 when it has no line.</summary>
    Public Function DaIDTurmaPelaMatricula(ByVal IDMatricula As Integer) As Integer
        Dim d As Dictionary(Of Integer, Integer) = DaIDTurmaPelaMatricula(New List(Of Integer) From {IDMatricula})
        Dim res As Integer
        d.TryGetValue(IDMatricula, res)
        Return res
    End Function

    ''' <summary>The class of each enrolment, by PK_Matricula; enrolments without a line are left out.</summary>
    Public Function DaIDTurmaPelaMatricula(ByVal IDsMatriculas As List(Of Integer)) As Dictionary(Of Integer, Integer)
        Dim res As New Dictionary(Of Integer, Integer)
        If IDsMatriculas Is Nothing OrElse IDsMatriculas.Count = 0 Then Return res
        For Each bloco In UtilService.GetSplittedList(IDsMatriculas.Distinct(), 2000)
            Dim ds As DataSet = DB.Select(LinhaMatricula.Fk_MatriculaColumn.QualifiedName, OfertaCurricular.Fk_TurmaColumn.QualifiedName).From(LinhaMatricula.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .Where(LinhaMatricula.Fk_MatriculaColumn).In(bloco).ExecuteDataSet()
            For Each r As DataRow In ds.Tables(0).Rows
                If Not res.ContainsKey(CInt(r(0))) Then res.Add(CInt(r(0)), CInt(r(1)))
            Next
        Next
        Return res
    End Function

    ''' <summary>The shifts (PK_OfertaTurno) of the curricular matrix's offer in the class.</summary>
    Public Function DaListaTurnosDisciplina(ByVal IDTurma As Integer, ByVal FKMatrizCurricular As Integer) As List(Of Integer)
        Return DaListaTurnosDisciplina(New List(Of Integer) From {IDTurma}, FKMatrizCurricular)
    End Function

    ''' <summary>The shifts (PK_OfertaTurno) of the curricular matrix's offers in the classes.</summary>
    Public Function DaListaTurnosDisciplina(ByVal IDsTurmas As List(Of Integer), ByVal FKMatrizCurricular As Integer) As List(Of Integer)
        Dim res As New List(Of Integer)
        If IDsTurmas Is Nothing OrElse IDsTurmas.Count = 0 Then Return res
        Dim ds As DataSet = DB.Select(OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName).From(OfertaTurno.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).In(IDsTurmas) _
            .And(DistribuicaoCurricular.Fk_MatrizCurricularColumn).IsEqualTo(FKMatrizCurricular).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            If Not res.Contains(CInt(r(0))) Then res.Add(CInt(r(0)))
        Next
        Return res
    End Function

    ''' <summary>The shifts (PK_OfertaTurno) of the subject, in the training component, in the class.</summary>
    Public Function DaListaOfertaTurnoDisciplinaTurma(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer) As List(Of Integer)
        Dim res As New List(Of Integer)
        Dim ds As DataSet = DB.Select(OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName).From(OfertaTurno.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma) _
            .And(MatrizCurricular.Fk_DisciplinaColumn).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Fk_ComponenteFormacaoColumn).IsEqualTo(IDComponenteFormacao).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            If Not res.Contains(CInt(r(0))) Then res.Add(CInt(r(0)))
        Next
        Return res
    End Function

    ''' <summary>
    ''' The class's curricular offers with their subject, one row each in the offers' order:
    ''' PK_OfertaCurricular, PK_Disciplina, NomeExtenso, NomeAbreviado (the subject's short name),
    ''' FK_ComponenteFormacao, CargaHoraria and Ordem. With Ordem 1 they come by the offer's
    ''' Ordem, otherwise by subject name.
    ''' </summary>
    Public Function DaListaDisciplinasTurmaDataTable(ByVal IDTurma As Integer, ByVal Ordem As Integer) As DataTable
        Dim q = DB.Select(OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName, Disciplina.Pk_DisciplinaColumn.QualifiedName,
                          Disciplina.NomeExtensoColumn.QualifiedName, Disciplina.NomeReduzidoColumn.QualifiedName & " AS NomeAbreviado",
                          MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, OfertaCurricular.CargaHorariaColumn.QualifiedName,
                          OfertaCurricular.OrdemColumn.QualifiedName).From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma)
        If Ordem = 1 Then
            q = q.OrderAsc(OfertaCurricular.OrdemColumn.QualifiedName)
        Else
            q = q.OrderAsc(Disciplina.NomeExtensoColumn.QualifiedName)
        End If
        Return q.ExecuteDataSet().Tables(0)
    End Function

    ''' <summary>
    ''' The class's subjects, one per curricular offer in the offers' order, with their hours and,
    ''' when ValorFormulaParaMinutosTempoLectivo is above 0, the hours turned into lesson periods
    ''' (hours / value). With ComTurnos the shifts' numbers are listed, comma separated.
    ''' </summary>
    Public Function DaListaDisciplinasTurma(ByVal IDTurma As Integer, ByVal ValorFormulaParaMinutosTempoLectivo As Double, ByVal ComTurnos As Boolean) As List(Of DTODisciplinasTurma)
        Dim res As New List(Of DTODisciplinasTurma)
        For Each r As DataRow In DaListaDisciplinasTurmaDataTable(IDTurma, 1).Rows
            Dim pkOferta As Integer = CInt(r("PK_OfertaCurricular"))
            Dim horas As Double = If(IsDBNull(r("CargaHoraria")), 0, CDbl(r("CargaHoraria")))
            Dim tempos As Double = If(ValorFormulaParaMinutosTempoLectivo > 0, horas / ValorFormulaParaMinutosTempoLectivo, 0)
            Dim turnos As List(Of Integer) = DB.Select(OfertaTurno.Columns.Numero).From(OfertaTurno.Schema) _
                .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(pkOferta).ExecuteDataSet().Tables(0).Rows _
                .Cast(Of DataRow)().Select(Function(x) If(IsDBNull(x(0)), 0, CInt(x(0)))).ToList()
            res.Add(New DTODisciplinasTurma(CInt(r("PK_Disciplina")), If(IsDBNull(r("NomeExtenso")), "", CStr(r("NomeExtenso"))), horas, tempos,
                                            If(IsDBNull(r("Ordem")), 0, CInt(r("Ordem"))), If(ComTurnos, String.Join(", ", turnos), ""), "", pkOferta, turnos.Count,
                                            If(IsDBNull(r("NomeAbreviado")), "", CStr(r("NomeAbreviado"))),
                                            If(IsDBNull(r("FK_ComponenteFormacao")), 0, CInt(r("FK_ComponenteFormacao")))))
        Next
        Return res
    End Function

    ''' <summary>
    ''' The subjects of the classes, each once in the classes' order, as "PK_Disciplina#short
    ''' name". Subject 323 (Formação Cívica) is left out unless IncluiTodas.
    ''' </summary>
    Public Function DaListaDisciplinasTurma3Anos(ByVal IDsTurmas As List(Of Integer), ByVal IncluiTodas As Boolean) As List(Of String)
        Dim res As New List(Of String)
        Dim vistas As New HashSet(Of Integer)
        For Each idTurma As Integer In IDsTurmas
            If idTurma = 0 Then Continue For
            For Each r As DataRow In DaListaDisciplinasTurmaDataTable(idTurma, 1).Rows
                Dim pk As Integer = CInt(r("PK_Disciplina"))
                If (Not IncluiTodas AndAlso pk = BriteRix.Disciplina.FCT) OrElse Not vistas.Add(pk) Then Continue For
                res.Add(pk & "#" & If(IsDBNull(r("NomeAbreviado")), "", CStr(r("NomeAbreviado"))))
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' The class's students, one per enrolment in the class order (NumeroOrdemTurma), with name,
    ''' age and process number from the identification database.
    ''' </summary>
    Public Function DaListaAlunosTurma(ByVal IDTurma As Integer) As List(Of DTOListaAlunosDirectorTurma)
        Dim res As New List(Of DTOListaAlunosDirectorTurma)
        Dim ds As DataSet = DB.Select("DISTINCT " & Matricula.Pk_MatriculaColumn.QualifiedName, Matricula.Fk_AlunoColumn.QualifiedName, Matricula.NumeroOrdemTurmaColumn.QualifiedName).From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma) _
            .OrderAsc(Matricula.NumeroOrdemTurmaColumn.QualifiedName).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            Dim aluno As New Entidade
            aluno.LoadAluno(CInt(r(1)))
            res.Add(New DTOListaAlunosDirectorTurma(If(IsDBNull(r(2)), 0, CInt(r(2))), CInt(r(1)), aluno.Nome, aluno.Idade, aluno.Processo, CInt(r(0))))
        Next
        Return res
    End Function

    ''' <summary>The class's name: its year's description and its designation, e.g. "10º A" (or "1º A" with AnoCurricular123).</summary>
    Public Function DaNomeDaTurma(ByVal IDTurma As Integer, ByVal AnoCurricular123 As Boolean) As String
        If IDTurma = 0 Then Return ""
        Dim t As New Turma(IDTurma)
        If t.IsNew Then Return ""
        Return UtilService.GetDescricaoAnoCurricular(t.Fk_Ano, AnoCurricular123) & " " & t.Designacao
    End Function

    ''' <summary>
    ''' The classes of the school year AnoLetivo, by year and designation, each with the name and
    ''' key of its course (C_Curso, through its curricular offers). NivelEnsino is not used to
    ''' filter: every class of the year is listed.
    ''' </summary>
    Public Function DaListaTurmasDisponiveis(ByVal IDEscola As Integer, ByVal AnoLetivo As Integer, ByVal NivelEnsino As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DTOTurmas)
        Dim res As New List(Of DTOTurmas)
        Dim lista As TurmaCollection = DB.Select().From(Turma.Schema).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo) _
            .OrderAsc(Turma.Columns.Fk_Ano, Turma.Columns.Designacao).ExecuteAsCollection(Of TurmaCollection)()
        For Each t As Turma In lista
            Dim cursos As DataTable = DB.Select(Curso.Pk_CursoColumn.QualifiedName, Curso.NomeColumn.QualifiedName).From(Curso.Schema) _
                .InnerJoin(MatrizCurricular.Fk_CursoColumn, Curso.Pk_CursoColumn) _
                .InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn) _
                .InnerJoin(OfertaCurricular.Fk_DistribuicaoCurricularColumn, DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn) _
                .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(t.Pk_Turma).ExecuteDataSet().Tables(0)
            Dim fkCurso As Integer = If(cursos.Rows.Count = 0, 0, CInt(cursos.Rows(0)(0)))
            Dim nomeCurso As String = If(cursos.Rows.Count = 0 OrElse IsDBNull(cursos.Rows(0)(1)), "", CStr(cursos.Rows(0)(1)))
            res.Add(New DTOTurmas(t.Pk_Turma, UtilService.GetDescricaoAnoCurricular(t.Fk_Ano, AnoCurricular123), t.Designacao, nomeCurso,
                                  If(t.Fk_ProfessorDirectorTurmaHasValue, t.Fk_ProfessorDirectorTurma, CType(Nothing, Integer?)),
                                  If(t.Fk_ProfessorDirectorCursoHasValue, t.Fk_ProfessorDirectorCurso, CType(Nothing, Integer?)),
                                  t.DTDiaSemanaAtende, t.Fk_TempoLectivoDTTempoAtende, t.AnoLectivo, t.Fk_EscolaAgrupamento, fkCurso, t.Fk_Ano))
        Next
        Return res
    End Function

End Class
End Namespace
