' Deletes a student enrollment together with every row that depends on it, and answers questions
' about the same student's other enrollments by course, school year and course-offer number,
' mostly through SubSonic query builders. ApagaMatriculaAluno logs the action first and then
' removes children before parents: for each enrollment line it removes module rows, absence-time
' rows, absence rows, evaluation rows and the line itself, then behaviour records, transfer rows,
' extra data and finally the enrollment. Most Verifica and DaLista functions first read the
' class's course, year designation or offer number from the class id, then search the student's
' enrollment lines against those values. The methods share no fields; each call builds and runs
' its own queries.
Imports System.Web.HttpContext
Imports Componentes
Imports System.Web.Configuration
Imports GalmelioDal
Imports GalmelioServices
Imports ServiceStack.Text
Imports BriteRix.DB
Imports BriteRix.Constantes
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Enumerations
Imports BriteRix.DALIDENT

Namespace DAL
Partial Public Class MatriculaService


#Region "Apagar Dados"

    ''' <summary>
    ''' Every delete below is a separate call and this method opens no transaction, so an exception
    ''' part-way leaves the log entry and any rows already removed in place. Deletion order matters
    ''' because each child table is cleared before the row it points to.
    ''' </summary>
    Public Sub ApagaMatriculaAluno(ByVal IDMatricula As Integer, ByVal ApagouPelosAuxilios As Boolean, ByVal EnderecoIP As String, ByVal UtilizadorLog As String)

        '' Start log
        Dim LogServices As New LogService
        ' The enrollment is loaded only so that its student id can go into the log text.
        Dim m As New Matricula(IDMatricula)
        Dim objTurmaService As New TurmaService()
        ' The class id is read before anything is deleted and is used only to narrow the
        ' behaviour-record deletion further down.
        Dim ITurma = objTurmaService.DaIDTurmaPelaMatricula(IDMatricula)
        Dim Accao As String = "APAGOU MATRICULA"
        If ApagouPelosAuxilios Then
            Accao = "AUXILIO APAGOU MATRICULA"
        End If

        ' With IDMatricula 57 and student 12, the logged text is "Apagou Matricula PK: 57 do
        ' Aluno: 12", and the enrollment id is passed again as the last argument.
        LogServices.SaveLog(Accao, EnderecoIP, "Apagou Matricula PK: " & IDMatricula & " do Aluno: " & m.Fk_Aluno, "", Nothing, UtilizadorLog, IDMatricula)

        ' The inner join to the module table means this pass sees only enrollment lines that have
        ' at least one module row; DISTINCT gives each such line once.
        Dim ds As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatricula.Schema).InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn).Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).ExecuteDataSet

        For Each Row As DataRow In ds.Tables(0).Rows

            ' Module rows are removed by their line foreign key before the line itself is deleted
            ' at the end of this iteration.
            ActiveRecord(Of LinhaMatriculaModulo).Delete(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, Row("Pk_LinhaMatricula"))

            ' Absence-time rows are reached through the absence rows of this line, so they must be
            ' collected and deleted before those absence rows go away.
            Dim ds2 As DataSet = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta).From(TempoTipoFaltum.Schema).InnerJoin(LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn, TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn).Where(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula).IsEqualTo(Row("Pk_LinhaMatricula")).ExecuteDataSet

            For Each Row2 As DataRow In ds2.Tables(0).Rows
                ActiveRecord(Of TempoTipoFaltum).Delete(Row2("Pk_TempoTipoFalta"))
            Next

            ' Absence rows and then evaluation rows are removed by line foreign key, leaving
            ' nothing that references the line.
            ActiveRecord(Of LinhaMatriculaFaltum).Delete(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula, Row("Pk_LinhaMatricula"))

            ActiveRecord(Of LinhaMatriculaRegistoAvaliacao).Delete(LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula, Row("Pk_LinhaMatricula"))

            ActiveRecord(Of LinhaMatricula).Delete(Row("Pk_LinhaMatricula"))

        Next

        ' This second pass catches the lines the first query skipped because they had no module
        ' rows; lines already deleted above no longer appear, so each line is processed once.
        ds = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatricula.Schema).Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).ExecuteDataSet
        For Each Row As DataRow In ds.Tables(0).Rows

            Dim ds2 As DataSet = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta).From(TempoTipoFaltum.Schema).InnerJoin(LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn, TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn).Where(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula).IsEqualTo(Row("Pk_LinhaMatricula")).ExecuteDataSet

            For Each Row2 As DataRow In ds2.Tables(0).Rows
                ActiveRecord(Of TempoTipoFaltum).Delete(Row2("Pk_TempoTipoFalta"))
            Next

            ActiveRecord(Of LinhaMatriculaFaltum).Delete(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula, Row("Pk_LinhaMatricula"))

            ActiveRecord(Of LinhaMatriculaRegistoAvaliacao).Delete(LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula, Row("Pk_LinhaMatricula"))

            ActiveRecord(Of LinhaMatricula).Delete(Row("Pk_LinhaMatricula"))
        Next

        ' Behaviour records are matched on both the enrollment and the class found earlier, so
        ' records of this enrollment tied to another class are not removed here.
        Dim dsComportamento As DataSet = BriteRix.DALIDENT.DB.Select(BriteRix.DALIDENT.MatriculaComportamentoAluno.Columns.Pk_MatriculaComportamentoAluno).
            From(BriteRix.DALIDENT.MatriculaComportamentoAluno.Schema).
            Where(BriteRix.DALIDENT.MatriculaComportamentoAluno.Columns.Fk_Matricula).IsEqualTo(IDMatricula).
            And(BriteRix.DALIDENT.MatriculaComportamentoAluno.Columns.Fk_Turma).IsEqualTo(ITurma).ExecuteDataSet

        For Each R As DataRow In dsComportamento.Tables(0).Rows

            ActiveRecord(Of BriteRix.DALIDENT.MatriculaComportamentoAluno).Delete(R("Pk_MatriculaComportamentoAluno"))

        Next


        ' Transfer rows and extra data still reference the enrollment, so they are cleared just
        ' before it.
        ActiveRecord(Of MatriculaTransferida).Delete(MatriculaTransferida.Columns.Fk_Matricula, IDMatricula)

        MatriculaDadosExtraService.DeleteMatriculaDadosExtra(IDMatricula, AppItem.Galmelio)

        ' The enrollment itself goes last, after every table that points at it has been emptied.
        ActiveRecord(Of Matricula).Delete(IDMatricula)

    End Sub

#End Region

#Region "Ver se o aluno está matriculado noutro contexto"

    ''' <summary>
    ''' Returns an empty string when the student has no line in the given school year under a course
    ''' other than the class's course; otherwise returns a message built from the first matching
    ''' row.
    ''' </summary>
    Public Function VerificaAlunoMatriculadoOutroCurso(IDTurma As Integer, PK_Aluno As Integer, AnoLectivo As Integer, ByVal AnoCurricular123 As Boolean) As String

        ' Grouping yields one row per class, course and year designation; if the class's offers
        ' span several courses, the loop below keeps the last one.
        Dim ds As DataSet = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy)).From(Turma.Schema).
            InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).
            Where(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

        ' If the class has no curricular offer this stays 0, and the next query then accepts any
        ' course id other than 0.
        Dim IDCurso As Integer = 0

        For Each dr As DataRow In ds.Tables(0).Rows
            IDCurso = dr("IDCurso")
        Next

        'Verificar o curso do aluno na turma->curso do aluno no ano lectivo-> curso igual
        Dim ds2 As DataSet = DB.Select(New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "NomeTurma", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, "IDAno", AggregateFunction.GroupBy), New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(Turma.Schema).
            InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
            InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).
            InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
            InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
            Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PK_Aluno).And(MatrizCurricular.Columns.Fk_Curso).IsNotEqualTo(IDCurso).
            And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet

        If ds2.Tables(0).Rows.Count = 0 Then
            Return ""
        Else

            Dim DescAnoCurricular As String = ""

            ' The year description is added only when the class year id is not null; otherwise it
            ' stays empty and the message gets a double space.
            If Not ds2.Tables(0).Rows(0)("IDAno") Is DBNull.Value Then
                DescAnoCurricular = UtilService.GetDescricaoAnoCurricular(ds2.Tables(0).Rows(0).Try("IDAno", 0), AnoCurricular123)
            End If

            ' Columns 0 and 1 are NomeCurso and NomeTurma by their position in the select list;
            ' for course "Informatica", description D and class "A" the result is "Aluno
            ' matriculado no curso Informatica na turma D A".
            Return "Aluno matriculado no curso " & ds2.Tables(0).Rows(0)(0).ToString & " na turma " & DescAnoCurricular & " " & ds2.Tables(0).Rows(0)(1).ToString.ToString
        End If

    End Function

    ''' <summary>
    ''' Returns True when the class's year designation is 10, or when the student has a line in the
    ''' same course, one designation lower and one school year earlier; otherwise False.
    ''' </summary>
    Public Function VerificaAlunoMatriculadoAnoAnterior(IDTurma As Integer, PK_Aluno As Integer, AnoLectivo As Integer) As Boolean

        Dim ds As DataSet = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy)).From(Turma.Schema).
            InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).
            Where(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

        Dim IDCurso As Integer = 0 : Dim IDAno As Integer = 0

        For Each dr As DataRow In ds.Tables(0).Rows
            ' The year designation is converted implicitly to Integer, so a non-numeric
            ' designation throws here; with no rows both values stay 0.
            IDCurso = dr("IDCurso") : IDAno = dr("Ano")
        Next

        ' Designation 10 returns True without any further query.
        If IDAno = 10 Then
            Return True
        Else

            ' For a class with designation 12 in school year N, this looks for the student in
            ' designation 11, school year N - 1, same course; the nested select turns the
            ' designation number back into year ids.
            Dim ds2 As DataSet = DB.Select(New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "NomeTurma", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, AggregateFunction.GroupBy)).From(Turma.Schema).
        InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
        InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
        InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
        InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
        InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).
        InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
        InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
        InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).
        Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PK_Aluno).And(Turma.Columns.Fk_Ano).In(DB.Select(NomeAnoEscolar.Columns.Pk_NomeAnoEscolar).
                                                                                        From(NomeAnoEscolar.Schema).
                                                                                        Where(NomeAnoEscolar.Columns.Designacao).IsEqualTo(IDAno - 1)).
        And(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(IDCurso).
            And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo - 1).ExecuteDataSet

            If ds2.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

#End Region

    ''' <summary>
    ''' Returns the highest course-offer number among the student's lines in classes with a
    ''' different offer number and a different school year, or 0 when none or null.
    ''' </summary>
    Public Function VerificaAlunoMatriculadoOutrasOfertasCursos(IDTurma As Integer, PK_Aluno As Integer, AnoLectivo As Integer) As Integer

        ' The class is loaded only to read its course-offer number for the exclusion filter.
        Dim t As New Turma(IDTurma)

        ' Both filters are "not equal", so a line in another offer but in the same school year is
        ' excluded; descending order puts the largest offer number in the first row.
        Dim ds2 As DataSet = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "NumeroOfertaCurso", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy)).From(Turma.Schema).
             InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
            InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).
            InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
            InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
            Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PK_Aluno).And(Turma.Columns.NumeroOfertaCurso).IsNotEqualTo(t.NumeroOfertaCurso).And(Turma.Columns.AnoLectivo).IsNotEqualTo(AnoLectivo).OrderDesc(Turma.Columns.NumeroOfertaCurso).ExecuteDataSet

        If ds2.Tables(0).Rows.Count = 0 Then
            Return 0
        Else

            If ds2.Tables(0).Rows(0)(0) Is DBNull.Value Then
                Return 0
            Else
                ' The object value is converted implicitly to the Integer return type.
                Return ds2.Tables(0).Rows(0)(0)
            End If

        End If

    End Function


    ''' <summary>
    ''' Returns a list that always starts with IDLinhaMatricula, followed by the student's line ids
    ''' for the same discipline, course and offer number in each lower year designation down to 10,
    ''' taken from other school years.
    ''' </summary>
    Public Function DaListaIDLinhasMatriculasCursoAluno(PKAluno As Integer, IDTurma As Integer, IDLinhaMatricula As Integer, IDMatricula As Integer, IDDisciplina As Integer, AnoLectivo As Integer) As List(Of Integer)

        Dim AnoDaTurma As Integer = 0
        Dim ds As New DataSet
        Dim DadosLinhaTurma As New List(Of Integer)
        Dim NumeroOfertaCurso As Integer = 0

        ' The given line id is added first so callers get at least this element on every path that
        ' returns.
        DadosLinhaTurma.Add(IDLinhaMatricula)
        ds = DB.Select(Tables.NomeAnoEscolar & "." & NomeAnoEscolar.Columns.Designacao, Turma.Columns.Designacao, Turma.Columns.NumeroOfertaCurso).From(Turma.Schema).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

        For Each dr As DataRow In ds.Tables(0).Rows
            NumeroOfertaCurso = dr("NumeroOfertaCurso")
            ' Only designations 10, 11 and 12 set the year; anything else leaves 0, and the loop
            ' further down then runs zero times.
            Select Case CInt(dr(0))
                Case 10
                    AnoDaTurma = 10
                Case 11
                    AnoDaTurma = 11
                Case 12
                    AnoDaTurma = 12
            End Select
        Next

        ' A designation of 10 has no earlier years, so the list holds only the given line.
        If AnoDaTurma = 10 Then
            Return DadosLinhaTurma
        Else

            ds = DB.Select(New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)).From(OfertaCurricular.Schema).
                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

            ' The first row's course is taken; the code assumes the class has at least one
            ' curricular offer, since an empty result makes this index throw.
            Dim IDCurso As Integer = ds.Tables(0).Rows(0)(0)

            ' For a year of 12 the loop queries designations 11 then 10; for 11 it queries only
            ' 10.
            For i As Integer = (AnoDaTurma - 1) To 10 Step -1

                ' Lines whose situation id is 5 are skipped, and the offer number read from the
                ' class must match, keeping the search within one course offer.
                ds = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "NomeTurma", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy),
                               New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy)).
                               From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
                               InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
                               InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                               InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                               InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).
                               InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
                               InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
                               InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).
                               Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PKAluno).And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(5).
                               And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).
                               And(Turma.Columns.Fk_Ano).In(DB.Select(NomeAnoEscolar.Columns.Pk_NomeAnoEscolar).
                                From(NomeAnoEscolar.Schema).Where(NomeAnoEscolar.Columns.Designacao).IsEqualTo(i)).
                                And(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(IDCurso).
                               And(Turma.Columns.AnoLectivo).IsNotEqualTo(AnoLectivo).
                               And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso).ExecuteDataSet

                For Each dr As DataRow In ds.Tables(0).Rows

                    ' Grouping includes the line key, so each line id appears once per query,
                    ' appended in the order the years are visited.
                    DadosLinhaTurma.Add(dr("IDLinhaMatricula"))

                Next

            Next

            Return DadosLinhaTurma
        End If


    End Function


    ''' <summary>
    ''' Collects the ids of every enrollment of the student having a line in any class with the same
    ''' course-offer number as the given class, across all school years.
    ''' </summary>
    Public Function DaListaIDsMatriculasCursoAluno(IDAluno As Integer, IDTurma As Integer) As List(Of Integer)

        Dim IDs As New List(Of Integer)

        Dim TurmaOfertaCurso As New Turma(IDTurma)

        Dim NumeroOfertaCurso As Integer = TurmaOfertaCurso.NumeroOfertaCurso

        Dim ds = DB.Select(New Aggregate(LinhaMatricula.Fk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy)).From(Turma.Schema).
           InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
           InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
           InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
           InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
           Where(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno).And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso).ExecuteDataSet

        For Each dr As DataRow In ds.Tables(0).Rows
            ' The Contains check keeps each enrollment id once, in the order first seen.
            If Not IDs.Contains(dr("IDMatricula")) Then
                IDs.Add(dr("IDMatricula"))
            End If
        Next

        Return IDs

    End Function

    ''' <summary>
    ''' Returns the curricular offer reached through the line's shift offer, or 0 when the line is
    ''' not found; if several rows came back the last one would win.
    ''' </summary>
    Public Function DaIdOfertaCurricularPelaLinhaMatricula(IDLinhaMatricula As Integer) As Integer

        Dim IDOfertaCurricular As Integer = 0

        Dim ds = DB.Select(New Aggregate(OfertaTurno.Fk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy), New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, AggregateFunction.GroupBy)).From(OfertaTurno.Schema).
           InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
           Where(LinhaMatricula.Columns.Pk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).ExecuteDataSet

        For Each dr As DataRow In ds.Tables(0).Rows
            IDOfertaCurricular = dr("IDOfertaCurricular")
        Next

        Return IDOfertaCurricular

    End Function


End Class
End Namespace
