Imports BriteRix.DALDTOs
Imports SubSonic

Namespace DAL
''' <summary>
''' The class services that the web pages call: its students and enrolments, a student's subjects
''' in it, a new enrolment in it, the course's start year and the FCT (workplace training) grades
''' of its students over the course's three years.
''' </summary>
Public Class TurmaWebService

    ''' <summary>The subject of the FCT in the professional courses (FCTService.IDDisciplinaFCT).</summary>
    Private Const IDDisciplinaFCT As Integer = 323

    Private Function LinhasDaTurma(ByVal IDTurma As Integer) As SqlQuery
        Return DB.Select("DISTINCT " & Matricula.Pk_MatriculaColumn.QualifiedName, Matricula.Fk_AlunoColumn.QualifiedName).From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma)
    End Function

    ''' <summary>The enrolments (PK_Matricula) with a line in the class.</summary>
    Public Function GetPKsMatriculasDaTurma(ByVal IDTurma As Integer) As List(Of Integer)
        Return LinhasDaTurma(IDTurma).ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).Distinct().ToList()
    End Function

    ''' <summary>The students (FK_Aluno) with an enrolment line in the class.</summary>
    Public Function GetPKsAlunosDaTurma(ByVal IDTurma As Integer) As List(Of Integer)
        Return LinhasDaTurma(IDTurma).ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(1))).Distinct().ToList()
    End Function

    ''' <summary>True when some enrolment has lines in both shifts, i.e. the two shifts share students.</summary>
    Public Function CheckOfertasTurnosDoMesmoGrupoAlunos(ByVal IDOfertaTurno1 As Integer, ByVal IDOfertaTurno2 As Integer) As Boolean
        Dim alunos1 As New HashSet(Of Integer)(AlunosDoTurno(IDOfertaTurno1))
        Return AlunosDoTurno(IDOfertaTurno2).Any(Function(a) alunos1.Contains(a))
    End Function

    Private Function AlunosDoTurno(ByVal IDOfertaTurno As Integer) As List(Of Integer)
        Return DB.Select(Matricula.Fk_AlunoColumn.QualifiedName).From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
            .Where(LinhaMatricula.Fk_OfertaTurnoColumn).IsEqualTo(IDOfertaTurno) _
            .ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
    End Function

    ''' <summary>
    ''' The school year in which the course began, for the class of an offer (PKOfertaCurricular),
    ''' else of an enrolment (PKMatricula), else IDTurma: the year of the course's first class
    ''' (DaLista3TurmasCurso), less its place when only a later year's class exists. 0 when no
    ''' class is found.
    ''' </summary>
    Public Function GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(ByVal PKOfertaCurricular As Integer, ByVal PKMatricula As Integer, ByVal IDTurma As Integer) As Integer
        If PKOfertaCurricular > 0 Then
            Dim o As New OfertaCurricular(PKOfertaCurricular)
            IDTurma = If(o.IsNew, 0, o.Fk_Turma)
        ElseIf PKMatricula > 0 Then
            IDTurma = (New TurmaService).DaIDTurmaPelaMatricula(PKMatricula)
        End If
        If IDTurma = 0 Then Return 0
        Dim turmas As List(Of Integer) = (New TurmaService).DaLista3TurmasCurso(IDTurma, 0)
        For i As Integer = 0 To turmas.Count - 1
            If turmas(i) <> 0 Then Return New Turma(turmas(i)).AnoLectivo - i
        Next
        Return New Turma(IDTurma).AnoLectivo
    End Function

    ''' <summary>
    ''' The student's lines in the class, one per subject in the offers' order, with the shift,
    ''' the line's situation (abbreviation) and date; only the enrolment with the given
    ''' AgrupadorDeMatricula when one is given.
    ''' </summary>
    Public Function DaListaDisciplinasAlunoTurma(ByVal IDTurma As Integer, ByVal IDAluno As Integer, ByVal AgrupadorDeMatricula As String) As List(Of DTODisciplinaTurmaAluno)
        Dim q = DB.Select(Matricula.Pk_MatriculaColumn.QualifiedName, LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName, Disciplina.Pk_DisciplinaColumn.QualifiedName,
                          Disciplina.NomeExtensoColumn.QualifiedName, OfertaCurricular.OrdemColumn.QualifiedName, OfertaTurno.NumeroColumn.QualifiedName,
                          OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName,
                          LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName, LinhaMatricula.DataSituacaoColumn.QualifiedName, OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName,
                          MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName).From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma) _
            .And(Matricula.Fk_AlunoColumn).IsEqualTo(IDAluno)
        If Not String.IsNullOrEmpty(AgrupadorDeMatricula) Then q = q.And(Matricula.AgrupadorDeMatriculaColumn).IsEqualTo(AgrupadorDeMatricula)
        Dim situacoes As New Dictionary(Of Integer, String)
        For Each r As DataRow In DB.Select(SituacaoMatricula.Columns.Pk_SituacaoMatricula, SituacaoMatricula.Columns.Abreviatura).From(SituacaoMatricula.Schema).ExecuteDataSet().Tables(0).Rows
            situacoes(CInt(r(0))) = If(IsDBNull(r(1)), "", CStr(r(1)))
        Next
        Dim res As New List(Of DTODisciplinaTurmaAluno)
        For Each r As DataRow In q.OrderAsc(OfertaCurricular.OrdemColumn.QualifiedName).ExecuteDataSet().Tables(0).Rows
            res.Add(New DTODisciplinaTurmaAluno(CInt(r(0)), CInt(r(1)), CInt(r(2)), If(IsDBNull(r(3)), "", CStr(r(3))), If(IsDBNull(r(4)), 0, CInt(r(4))),
                                                If(IsDBNull(r(5)), 0, CInt(r(5))), CInt(r(6)), If(IsDBNull(r(7)), 0, CInt(r(7))), If(IsDBNull(r(8)) OrElse Not situacoes.ContainsKey(CInt(r(8))), "", situacoes(CInt(r(8)))),
                                                If(IsDBNull(r(9)), "", CDate(r(9)).ToShortDateString()), CInt(r(10)), If(IsDBNull(r(11)), 0, CInt(r(11)))))
        Next
        Return res
    End Function

    ''' <summary>
    ''' Enrols the student in the class: one M_Matricula (order number, active flag, grouping key,
    ''' enrolment date today) and one M_LinhaMatricula per curricular offer of the class, in the
    ''' offer's first shift, with situation 1 (enrolled). NumeroProcesso is the student's number in
    ''' the identification database and is not kept here.
    ''' </summary>
    Public Sub GravaNovaMatriculaAlunoNumaTurma(ByVal IDTurma As Integer, ByVal AnoLectivo As Integer, ByVal IDAluno As Integer, ByVal NumeroOrdemTurma As Integer,
                                                ByVal NumeroProcesso As Integer, ByVal MatriculaActiva As Boolean, ByVal Utilizador As String, ByVal AgrupadorDeMatricula As String)
        Dim m As New Matricula()
        m.Fk_Aluno = IDAluno
        m.NumeroOrdemTurma = NumeroOrdemTurma
        m.MatriculaActiva = MatriculaActiva
        m.DataMatricula = Now.Date
        m.AgrupadorDeMatricula = AgrupadorDeMatricula
        m.Save(Utilizador)

        Dim turnos As DataTable = DB.Select(OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName, OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName).From(OfertaTurno.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma) _
            .OrderAsc(OfertaCurricular.OrdemColumn.QualifiedName, OfertaTurno.NumeroColumn.QualifiedName).ExecuteDataSet().Tables(0)
        Dim ofertasFeitas As New HashSet(Of Integer)
        For Each r As DataRow In turnos.Rows
            If Not ofertasFeitas.Add(CInt(r(1))) Then Continue For
            Dim lm As New LinhaMatricula()
            lm.Fk_Matricula = m.Pk_Matricula
            lm.Fk_OfertaTurno = CInt(r(0))
            lm.Fk_SituacaoMatricula = 1
            lm.DataSituacao = Now.Date
            lm.Save(Utilizador)
        Next
    End Sub

    ''' <summary>
    ''' The students of the class (only those in IDsAlunos when it is not empty) with their FCT
    ''' (subject 323) line in each of the course's three classes: grade, date of the situation,
    ''' line, class, school year and situation; the final grade is the rounded mean of the years'
    ''' grades above 0. With SoComFCT, students without any FCT line are left out.
    ''' </summary>
    Public Function DaListaAlunosParaAvaliacaoFCT(ByVal IDTurma As Integer, ByVal IDEscola As Integer, ByVal IDsAlunos As List(Of Integer), ByVal SoComFCT As Boolean) As List(Of DTOAlunoParaAvaliacaoFCT)
        Dim res As New List(Of DTOAlunoParaAvaliacaoFCT)
        Dim turmas As List(Of Integer) = (New TurmaService).DaLista3TurmasCurso(IDTurma, IDEscola)
        Dim anos As List(Of Integer) = turmas.Select(Function(t) If(t = 0, 0, New Turma(t).AnoLectivo)).ToList()
        For Each aluno As DTOListaAlunosDirectorTurma In (New TurmaService).DaListaAlunosTurma(IDTurma)
            If IDsAlunos IsNot Nothing AndAlso IDsAlunos.Count > 0 AndAlso Not IDsAlunos.Contains(aluno.FK_Aluno) Then Continue For
            Dim nota(2) As Double, data(2) As String, linha(2) As Integer, situacao(2) As Integer
            For i As Integer = 0 To 2
                data(i) = ""
                If turmas(i) = 0 Then Continue For
                Dim dt As DataTable = DB.Select(LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName, LinhaMatricula.ClassificacaoFinalColumn.QualifiedName,
                                                LinhaMatricula.DataSituacaoColumn.QualifiedName, LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName).From(LinhaMatricula.Schema) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(turmas(i)) _
                    .And(Matricula.Fk_AlunoColumn).IsEqualTo(aluno.FK_Aluno) _
                    .And(MatrizCurricular.Fk_DisciplinaColumn).IsEqualTo(IDDisciplinaFCT).ExecuteDataSet().Tables(0)
                If dt.Rows.Count = 0 Then Continue For
                Dim r As DataRow = dt.Rows(0)
                linha(i) = CInt(r(0))
                nota(i) = If(IsDBNull(r(1)), 0, CDbl(r(1)))
                data(i) = If(IsDBNull(r(2)), "", CDate(r(2)).ToShortDateString())
                situacao(i) = If(IsDBNull(r(3)), 0, CInt(r(3)))
            Next
            If SoComFCT AndAlso linha.All(Function(x) x = 0) Then Continue For
            Dim notas = nota.Where(Function(x) x > 0).ToList()
            Dim notaFinal As Double = If(notas.Count = 0, 0, UtilService.Arredonda(notas.Average(), 0))
            res.Add(New DTOAlunoParaAvaliacaoFCT(aluno.FK_Aluno, aluno.NomeAluno, aluno.Processo, aluno.NumOrdem, nota(0), nota(1), nota(2),
                                                 data(0), data(1), data(2), linha(0), linha(1), linha(2), turmas(0), turmas(1), turmas(2),
                                                 anos(0), anos(1), anos(2), notaFinal, False, 0, False, 0, False, 0, Nothing, Nothing, Nothing,
                                                 situacao(0), situacao(1), situacao(2)))
        Next
        Return res
    End Function

End Class
End Namespace
