' Finds, for one class and a date range, which students have reached half or all of an absence
' limit in each subject of the class's curriculum, and returns them grouped by subject id. The
' single method first loads the school setting, the maximum-absence rules and the class's
' curricular offerings. It then runs up to two SQL counts per offering over absence records of the
' related classes, each optionally reduced by recovered absences. Totals for offerings of
' formation component 14 are summed per student across subjects rather than judged per subject,
' and are checked once at the end against the course-wide maximum under key -1. The
' recovered-absence table, the excluded measure and test ids and the per-student enrolment rows
' are all loaded before the loop and only read inside it.
Imports BriteRix.DALDTOs
Imports BriteRix.DALModel
Imports BriteRix.DALModel.Constants
Imports BriteRix.DALStructs
Imports BriteRix.DALServices
Imports ServiceStack.Text

Imports SisoDb
Imports SubSonic
Imports System.Web
Imports System.Web.Security
Imports System.Text.RegularExpressions
Imports SisoDb.Resources

Imports BriteRix.DALServices.Mapping.Automapping
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
    Partial Public Class FaltasService

        ''' <summary>
        ''' Returns subject id mapped to the students listed for it, with key -1 for course-wide
        ''' results. The first count puts its full-limit flag in the DTO's second constructor
        ''' argument, the second count in the third, so one student can appear twice in the same
        ''' subject. An empty ListaFKAlunos means no student filter, and FKMatrizCurricular 0 means
        ''' all matrices.
        ''' </summary>
        Public Overloads Function DaListaAlunosAtingiramLimiteFaltas(ByVal IDEscola As Integer, ByVal IDTurma As Integer, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal TotalFaltasPeloCurso As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal TipoMXPortaria235 As UtilService.TipoConfigMXPortaria235, ByVal FKMatrizCurricular As Integer, ByVal ListaFKAlunos As List(Of Integer)) As Dictionary(Of Integer, List(Of DTOAlunoDisciplinasLimiteFaltas))
            ' The school's setting decides whether recovered absences are subtracted. Every later
            ' use of the recovered-absence table and the excluded-id lists is guarded by this
            ' flag, so they stay empty when it is off.
            Dim ConfigEscola As New Configuracao(Configuracao.Columns.Fk_Escola, IDEscola)
            Dim ConsiderarFaltasRecuperadas As Boolean = ConfigEscola.FaltasRecupParaLimiteFaltas

            Dim CursoServices As New CursoService
            ' The class record supplies the school year for the MX rules and the course offering
            ' number for the enrolment lookup.
            Dim Turma As New Turma(IDTurma)
            Dim ListaMaximoFaltasMX As List(Of DTOCargaHorariaTurmaCurso)
            ' Loaded before the date check below, so these reads run even when the method returns
            ' early. The list holds per-offering maximums and possibly one course-wide row marked
            ' by -1 in all three keys.
            ListaMaximoFaltasMX = CursoServices.GetMaximoFaltasMXTurma(IDTurma, Turma.AnoLectivo, TotalFaltasPeloCurso, SumariosPorHoraInicioFim, TipoMXPortaria235, False)

            Dim DictDisciplinasAtingiramLimiteFaltas As New Dictionary(Of Integer, List(Of DTOAlunoDisciplinasLimiteFaltas))

            ' An unset Date equals Nothing (Date.MinValue), so either bound left at its default
            ' yields an empty dictionary rather than an error.
            If DataInicio.Date = Nothing OrElse DataFim.Date = Nothing Then
                Return DictDisciplinasAtingiramLimiteFaltas
            End If

            Dim DisciplinasCursoFaltasSQL As String = ""

            Dim FaltasCoringas As String = ""

            ' Yields one row per curricular offering of the requested class, with its subject,
            ' hours, own maximum, matrix and component ids; these rows drive the main loop. Only
            ' the requested class is read here, while the absence counts below span every class
            ' returned by the next call.
            Dim DisciplinasCursoFaltas As DataSet = DB.Select(MatrizCurricular.Columns.Fk_Disciplina, OfertaCurricular.CargaHorariaColumn.QualifiedName, OfertaCurricular.Columns.NumMaxFaltInjustificadas, OfertaCurricular.Columns.Pk_OfertaCurricular, MatrizCurricular.Columns.Pk_MatrizCurricular, MatrizCurricular.Columns.Fk_ComponenteFormacao).From(DistribuicaoCurricular.Schema).
                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                InnerJoin(OfertaCurricular.Fk_DistribuicaoCurricularColumn, DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn).
                Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

            Dim TurmasServices As New TurmaService
            ' TurmasSQL is the IN-list text of these class ids and is reused verbatim in every
            ' absence query.
            Dim ListaIDsTurmas As List(Of Integer) = TurmasServices.DaLista3TurmasCurso(IDTurma, IDEscola)
            Dim TurmasSQL = UtilService.BuildIN(ListaIDsTurmas, "-1")

            Dim TotalFaltasPorTurmas As New DataTable
            ' The rows are read later by IDMatricula and IDMatriz, the two exclusion keys,
            ' TotalFaltas, TotalFI and TotalHorasFaltas.
            If ConsiderarFaltasRecuperadas Then
                Dim EstatutoAlunosServices As New EstatutoAlunoService
                TotalFaltasPorTurmas = EstatutoAlunosServices.GetDataTableTotalFaltasRecuperadasPorTurmas(ListaIDsTurmas, DataInicio, DataFim)
            End If

            ' Both lists are filled in place by the call below. Recovered rows whose
            ' corrective-measure or recovery-test id appears in them are not subtracted.
            Dim MedidasCorrectivasContaJ As New List(Of Integer)
            Dim ProvasRecuperacaoContaJ As New List(Of Integer)

            If ConsiderarFaltasRecuperadas Then
                ' The given students' enrolments for the class's course offering number decide
                ' whose measures and tests are looked up.
                Dim Pks3AnosMatriculas = New MatriculaServiceNew().getPKsMatriculas3Anos(ListaFKAlunos, Turma.NumeroOfertaCurso)

                Dim EstatutoAlunosServices As New EstatutoAlunoService
                EstatutoAlunosServices.GetMedidasProvasNaoContaJAsterisco(MedidasCorrectivasContaJ, ProvasRecuperacaoContaJ, Pks3AnosMatriculas)
            End If

            ' Nothing when no rule has all three keys at -1. That disables the per-student sum for
            ' component 14 and the -1 entry at the end.
            Dim MaximoFaltasTurmaCurso As DTOCargaHorariaTurmaCurso = ListaMaximoFaltasMX.FirstOrDefault(Function(x) x.PK_OfertaCurricular = -1 AndAlso x.PK_Disciplina = -1 AndAlso x.PK_MatrizCurricular = -1)

            ' Maps student id to summed absences, in hours or counts to match
            ' SumariosPorHoraInicioFim, over all component 14 offerings. Only the first count adds
            ' to it.
            Dim DictFaltasDaME_DictAlunoTotalFaltas As New Dictionary(Of Integer, Double)
            Dim TotalFaltasPorLinhaMatricula As New DataTable

            If TotalFaltasPeloCurso Then ' Carrega faltas injustificadas (ou injust + just) do aluno para usar no final (maximo falt curso)
                ' One row per active enrolment line, so a student can repeat. Its FK_Matricula
                ' values later form the set of enrolments whose recovered absences apply when
                ' totals are taken by course.
                FaltasCoringas = "SELECT " & Matricula.Columns.Fk_Aluno & " AS FKAluno, " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName
                FaltasCoringas &= "FROM M_LinhaMatricula INNER JOIN M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
                FaltasCoringas &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN M_Matricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula "
                FaltasCoringas &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & TurmasSQL & ") AND (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = 1) "
                ' An empty student list adds no filter, so every student of the classes is
                ' included; both counts below follow the same rule.
                If ListaFKAlunos.Count > 0 Then
                    FaltasCoringas &= " AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaFKAlunos, "") & ") "
                End If

                ' Carrega faltas por LinhaMatriculas
                TotalFaltasPorLinhaMatricula = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, FaltasCoringas, SQL.EmptyParam)
            End If

            ' Each offering row adds at most one dictionary entry, keyed by its subject.
            For Each row As DataRow In DisciplinasCursoFaltas.Tables(0).Rows
                ' Inicio captura faltas de uma disciplina

                ' ====================================================
                ' Lista alunos a01 - atingiram limite faltas Nao injust. e Injust para o cursoMX
                ' ====================================================

                If Not FKMatrizCurricular = 0 Then
                    ' A non-zero FKMatrizCurricular keeps only the offering with that matrix. A
                    ' missing matrix value reads as 0 and is skipped.
                    If Not FKMatrizCurricular = row.Try("Pk_MatrizCurricular", 0) Then
                        Continue For
                    End If
                End If

                ' The MinusMeia pair comes from the offering's own maximum and drives the second
                ' count. The MaisMeia pair comes from the MX rule and drives the first. In each
                ' pair the halved value decides whether a student is listed, and the full value
                ' sets the reached flag.
                Dim LimiteFaltasNaoInjustificadasMinusMeia As Double = 0
                Dim LimiteFaltasNaoInjustificadasMaisMeia As Double = 0

                Dim LimiteFaltasInjustificadasMinusMeia As Double = 0
                ' Unlike its siblings this is Integer, so the MX maximum is converted when stored.
                Dim LimiteFaltasInjustificadasMaisMeia As Integer = 0

                Dim PKOfertaCur As Integer = row.Try("Pk_OfertaCurricular", 0)

                Dim CargaHorariaDisciplina As Double = row.Try(Of Double)("CargaHoraria", 0)
                Dim FKComponenteFormacao As Integer = row.Try("Fk_ComponenteFormacao", 0)

                Dim IDDisciplina As Integer = row.Try("FK_Disciplina", 0)

                ' Offerings with zero or null hours are skipped entirely: no entry and no course
                ' sum.
                If CargaHorariaDisciplina = 0 Then
                    Continue For
                End If

                ' A null maximum leaves both values at 0, which skips the second count. Example: a
                ' maximum of 10 lists students from 5 absences and flags them from 10.
                If Not row("NumMaxFaltInjustificadas") Is DBNull.Value Then
                    LimiteFaltasNaoInjustificadasMinusMeia = row.Try(Of Double)("NumMaxFaltInjustificadas", 0) / 2
                    LimiteFaltasInjustificadasMinusMeia = row.Try(Of Double)("NumMaxFaltInjustificadas", 0)
                End If

                ' If several MX rules share the offering id, only the first one is used.
                Dim MaximoFaltasTurmaCursoList = From item In ListaMaximoFaltasMX
                                                 Where item.PK_OfertaCurricular = PKOfertaCur

                If Not MaximoFaltasTurmaCursoList Is Nothing AndAlso MaximoFaltasTurmaCursoList.Count <> 0 Then
                    ' Se TRUE, substitui MaximoFaltasTurma pelo encontrado nas regras de MX
                    LimiteFaltasNaoInjustificadasMaisMeia = MaximoFaltasTurmaCursoList(0).Maximo_Faltas / 2
                    LimiteFaltasInjustificadasMaisMeia = MaximoFaltasTurmaCursoList(0).Maximo_Faltas
                End If

                Dim ListaLimiteFaltas As New List(Of DTOAlunoDisciplinasLimiteFaltas)

                ' The first count runs when the MX rule gives a non-zero half. It also runs for a
                ' non-FCT component 14 offering whose MX value is non-zero while a course-wide
                ' rule exists.
                If LimiteFaltasNaoInjustificadasMaisMeia <> 0 OrElse (LimiteFaltasInjustificadasMaisMeia <> 0 AndAlso FKComponenteFormacao = 14 AndAlso Not IDDisciplina = BriteRix.Disciplina.FCT AndAlso Not MaximoFaltasTurmaCurso Is Nothing) Then
                    ' Contar faltas INJUSTIFICADAS
                    DisciplinasCursoFaltasSQL = "SELECT " & Matricula.Columns.Fk_Aluno & " AS FKAluno, " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Pk_MatrizCurricular & ", MAX(" & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Fk_Matricula & ") AS FK_Matricula, COUNT(" & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Pk_TempoTipoFalta & ") AS TotalFaltas, SUM(DATEDIFF(MI, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraInicio & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraInicio & " end, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraTermo & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraTermo & " end)) AS TotalFaltasMinutos "
                    ' Counts absence time slots of type codes 1, 3 and 4 per student and matrix,
                    ' within the dates, on active enrolment lines (situation code 1) of the listed
                    ' classes. TotalFaltasMinutos sums start-to-end minutes, so 08:30 to 10:00
                    ' adds 90. Any time whose trimmed text is not five characters is read as
                    ' 00:00.
                    DisciplinasCursoFaltasSQL &= "FROM M_LinhaMatriculaFalta INNER JOIN M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta INNER JOIN M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
                    DisciplinasCursoFaltasSQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
                    DisciplinasCursoFaltasSQL &= "WHERE (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " IN " & TurmasSQL & ") AND (" & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Fk_SituacaoMatricula & " = 1) AND (" & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4)) AND (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = @FKDisciplina) "
                    If ListaFKAlunos.Count > 0 Then
                        DisciplinasCursoFaltasSQL &= " AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaFKAlunos, "") & ") "
                    End If
                    ' Grouping by student and matrix lets one student return several rows for the
                    ' subject when related classes use different matrices. FK_Matricula is the
                    ' highest enrolment id in each group.
                    DisciplinasCursoFaltasSQL &= "GROUP BY " & Matricula.Columns.Fk_Aluno & ", " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Pk_MatrizCurricular & " "

                    ' The subject id is passed as the @FKDisciplina parameter rather than written
                    ' into the text.
                    Dim TotalFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DisciplinasCursoFaltasSQL, SQL.Parameter("FKDisciplina", IDDisciplina))

                    For Each row2 As DataRow In TotalFaltas.Rows
                        Dim FKAluno As Integer = row2.Try("FKAluno", 0)
                        Dim Fk_Matricula As Integer = row2.Try("Fk_Matricula", 0)
                        Dim FK_MatrizCurricular As Integer = row2.Try("PK_MatrizCurricular", 0)
                        Dim TotalFaltasPorMatriz As Integer = 0
                        Dim TotalHorasFaltas As Double = 0

                        ' The amount to subtract comes only from recovered rows for the same
                        ' matrix and the student's enrolments, skipping those tied to excluded
                        ' measures or tests.
                        If ConsiderarFaltasRecuperadas Then
                            Dim MatriculasPorAluno As New List(Of Integer)

                            If TotalFaltasPeloCurso Then
                                ' In by-course mode every enrolment listed for the student in the
                                ' earlier query counts. Otherwise only the group's own enrolment
                                ' counts.
                                Dim Coringas() As DataRow = TotalFaltasPorLinhaMatricula.Select("FKAluno = " & FKAluno & "")
                                For Each CoringasRow As DataRow In Coringas
                                    MatriculasPorAluno.Add(CoringasRow.Try("FK_Matricula", 0))
                                Next
                            Else
                                MatriculasPorAluno = {Fk_Matricula}.ToList
                            End If

                            ' DataTable.Select filters in memory, so no extra database call is
                            ' made per student.
                            Dim RowsFaltasRecuperadas() As DataRow = TotalFaltasPorTurmas.Select("IDMatricula IN " & UtilService.BuildIN(MatriculasPorAluno, "") & " AND IDMatriz = " & FK_MatrizCurricular & "")

                            For Each RowFaltas As DataRow In RowsFaltasRecuperadas
                                Dim PK_EstatutoAlunoMedidasCorrectivas As Integer = RowFaltas.Try("Pk_EstatutoAlunoMedidasCorrectivas", 0)
                                If PK_EstatutoAlunoMedidasCorrectivas <> 0 AndAlso MedidasCorrectivasContaJ.Contains(PK_EstatutoAlunoMedidasCorrectivas) Then
                                    Continue For
                                End If

                                Dim PK_EstatutoAlunoProvasRecuperacao As Integer = RowFaltas.Try("Pk_EstatutoAlunoProvasRecuperacao", 0)
                                If PK_EstatutoAlunoProvasRecuperacao <> 0 AndAlso ProvasRecuperacaoContaJ.Contains(PK_EstatutoAlunoProvasRecuperacao) Then
                                    Continue For
                                End If

                                ' In this count the recovered amount comes from TotalFaltas, while
                                ' the second count uses TotalFI. Both use TotalHorasFaltas in hour
                                ' mode.
                                TotalFaltasPorMatriz += RowFaltas.Try("TotalFaltas", 0)
                                TotalHorasFaltas += RowFaltas.Try(Of Double)("TotalHorasFaltas", 0)
                            Next
                        End If

                        Dim AtingiuLimiteDisciplina As Boolean = False

                        If SumariosPorHoraInicioFim Then
                            ' Minutes are converted to hours before comparing, so limits act as
                            ' hours here. Example: 450 minutes is 7.5 hours; minus 1.5 recovered
                            ' hours gives 6. Against an MX maximum of 10 the student is listed (6
                            ' >= 5) but not flagged.
                            Dim TotalFaltasMinutos As Double = row2.Try("TotalFaltasMinutos", 0) / 60

                            TotalFaltasMinutos -= TotalHorasFaltas

                            AtingiuLimiteDisciplina = TotalFaltasMinutos >= LimiteFaltasInjustificadasMaisMeia

                            ' For component 14 with a course-wide rule nothing is listed per
                            ' subject. The total is added to the student's course sum instead and
                            ' judged after the loop.
                            If FKComponenteFormacao = 14 AndAlso Not MaximoFaltasTurmaCurso Is Nothing Then

                                If Not DictFaltasDaME_DictAlunoTotalFaltas.ContainsKey(FKAluno) Then
                                    DictFaltasDaME_DictAlunoTotalFaltas.Add(FKAluno, TotalFaltasMinutos)
                                Else
                                    DictFaltasDaME_DictAlunoTotalFaltas(FKAluno) += TotalFaltasMinutos
                                End If
                            Else
                                ' Listing uses the halved MX value, and the full-limit flag goes
                                ' in the second argument.
                                If TotalFaltasMinutos >= LimiteFaltasNaoInjustificadasMaisMeia Then
                                    ListaLimiteFaltas.Add(New DTOAlunoDisciplinasLimiteFaltas(FKAluno, AtingiuLimiteDisciplina, False)) ' LimiteFaltasNaoInjust.
                                End If
                            End If
                        Else
                            ' Count mode subtracts recovered counts: 12 absences with 3 recovered
                            ' gives 9.
                            Dim TotalFaltasAluno As Integer = row2.Try("TotalFaltas", 0) - TotalFaltasPorMatriz

                            AtingiuLimiteDisciplina = TotalFaltasAluno >= LimiteFaltasInjustificadasMaisMeia

                            ' The same component 14 split as in hour mode applies here.
                            If FKComponenteFormacao = 14 AndAlso Not MaximoFaltasTurmaCurso Is Nothing Then

                                If Not DictFaltasDaME_DictAlunoTotalFaltas.ContainsKey(FKAluno) Then
                                    DictFaltasDaME_DictAlunoTotalFaltas.Add(FKAluno, TotalFaltasAluno)
                                Else
                                    DictFaltasDaME_DictAlunoTotalFaltas(FKAluno) += TotalFaltasAluno
                                End If
                            Else
                                If TotalFaltasAluno >= LimiteFaltasNaoInjustificadasMaisMeia Then
                                    ' Atingiu Limite de falt. para essa disciplina, verifica se ultrapassou a falta dobrada nessa disciplina
                                    ListaLimiteFaltas.Add(New DTOAlunoDisciplinasLimiteFaltas(FKAluno, AtingiuLimiteDisciplina, False)) ' LimiteFaltasNaoInjust.
                                End If
                            End If
                        End If
                    Next
                End If

                ' Contar faltas NAO-INJUSTIFICADAS

                If Not LimiteFaltasNaoInjustificadasMinusMeia = 0 Then

                    ' The second count uses the same joins and grouping as the first, but only
                    ' type code 1. It runs only when the offering has a non-zero maximum of its
                    ' own.
                    DisciplinasCursoFaltasSQL = "SELECT " & Matricula.Columns.Fk_Aluno & " AS FKAluno, " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Pk_MatrizCurricular & ", MAX(" & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Fk_Matricula & ") AS FK_Matricula, COUNT(" & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Pk_TempoTipoFalta & ") AS TotalFaltas, SUM(DATEDIFF(MI, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraInicio & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraInicio & " end, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraTermo & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraTermo & " end)) AS TotalFaltasMinutos "
                    DisciplinasCursoFaltasSQL &= "FROM M_LinhaMatriculaFalta INNER JOIN M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta INNER JOIN M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno "
                    DisciplinasCursoFaltasSQL &= "INNER JOIN M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
                    DisciplinasCursoFaltasSQL &= "INNER JOIN C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "

                    ' Here the subject id is written into the SQL text, so the query takes no
                    ' parameters.
                    DisciplinasCursoFaltasSQL &= "WHERE (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " IN " & TurmasSQL & ") AND (" & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Fk_SituacaoMatricula & " = 1) AND (" & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Fk_TipoFalta & " = 1) AND (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & CInt(row("FK_Disciplina")) & ") "
                    If ListaFKAlunos.Count > 0 Then
                        DisciplinasCursoFaltasSQL &= " AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaFKAlunos, "") & ") "
                    End If
                    DisciplinasCursoFaltasSQL &= "GROUP BY " & Matricula.Columns.Fk_Aluno & ", " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Pk_MatrizCurricular & " "

                    Dim TotalFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DisciplinasCursoFaltasSQL, SQL.EmptyParam)

                    For Each row2 As DataRow In TotalFaltas.Rows
                        Dim FKAluno As Integer = row2.Try("FKAluno", 0)
                        Dim Fk_Matricula As Integer = row2.Try("Fk_Matricula", 0)
                        Dim FK_MatrizCurricular As Integer = row2.Try("PK_MatrizCurricular", 0)
                        Dim TotalFaltasPorMatriz As Integer = 0
                        Dim TotalHorasFaltas As Double = 0

                        If ConsiderarFaltasRecuperadas Then
                            Dim MatriculasPorAluno As New List(Of Integer)

                            If TotalFaltasPeloCurso Then
                                ' This collects the student's enrolments exactly as in the first
                                ' count.
                                Dim Coringas() As DataRow = TotalFaltasPorLinhaMatricula.Select("FKAluno = " & FKAluno & "")
                                For Each CoringasRow As DataRow In Coringas
                                    MatriculasPorAluno.Add(CoringasRow.Try("FK_Matricula", 0))
                                Next
                            Else
                                MatriculasPorAluno = {Fk_Matricula}.ToList
                            End If

                            Dim RowsFaltasRecuperadas() As DataRow = TotalFaltasPorTurmas.Select("IDMatricula IN " & UtilService.BuildIN(MatriculasPorAluno, "") & " AND IDMatriz = " & FK_MatrizCurricular & "")

                            For Each RowFaltas As DataRow In RowsFaltasRecuperadas
                                Dim PK_EstatutoAlunoMedidasCorrectivas As Integer = RowFaltas.Try("Pk_EstatutoAlunoMedidasCorrectivas", 0)
                                If PK_EstatutoAlunoMedidasCorrectivas <> 0 AndAlso MedidasCorrectivasContaJ.Contains(PK_EstatutoAlunoMedidasCorrectivas) Then
                                    Continue For
                                End If

                                Dim PK_EstatutoAlunoProvasRecuperacao As Integer = RowFaltas.Try("Pk_EstatutoAlunoProvasRecuperacao", 0)
                                If PK_EstatutoAlunoProvasRecuperacao <> 0 AndAlso ProvasRecuperacaoContaJ.Contains(PK_EstatutoAlunoProvasRecuperacao) Then
                                    Continue For
                                End If

                                ' The recovered count here comes from TotalFI rather than
                                ' TotalFaltas.
                                TotalFaltasPorMatriz += RowFaltas.Try("TotalFI", 0)
                                TotalHorasFaltas += RowFaltas.Try(Of Double)("TotalHorasFaltas", 0)
                            Next
                        End If

                        Dim AtingiuLimiteDisciplina As Boolean = False

                        If SumariosPorHoraInicioFim Then
                            ' Hours again, e.g. 300 minutes becomes 5, compared with the
                            ' offering's own halved and full maximums.
                            Dim TotalFaltasMinutos As Double = row2.Try("TotalFaltasMinutos", 0) / 60

                            TotalFaltasMinutos -= TotalHorasFaltas

                            ' The flag uses the full own maximum, while the listing test below
                            ' uses half of it.
                            AtingiuLimiteDisciplina = TotalFaltasMinutos >= LimiteFaltasInjustificadasMinusMeia

                            If TotalFaltasMinutos >= LimiteFaltasNaoInjustificadasMinusMeia Then
                                ' This count's flag goes in the third argument with the second
                                ' always False. Component 14 offerings are still judged per
                                ' subject here.
                                ListaLimiteFaltas.Add(New DTOAlunoDisciplinasLimiteFaltas(FKAluno, False, AtingiuLimiteDisciplina)) ' LimiteFaltasInjust
                            End If
                        Else
                            ' Recovered counts are subtracted just as in the first count's count
                            ' mode.
                            Dim TotalFaltasAluno As Integer = row2.Try("TotalFaltas", 0) - TotalFaltasPorMatriz

                            AtingiuLimiteDisciplina = TotalFaltasAluno >= LimiteFaltasInjustificadasMinusMeia

                            If TotalFaltasAluno >= LimiteFaltasNaoInjustificadasMinusMeia Then
                                ' Atingiu Limite de falt. para essa disciplina, verifica se ultrapassou a falta dobrada nessa disciplina
                                ListaLimiteFaltas.Add(New DTOAlunoDisciplinasLimiteFaltas(FKAluno, False, AtingiuLimiteDisciplina)) ' LimiteFaltasInjust
                            End If
                        End If
                    Next
                End If

                ' A subject id already in the dictionary keeps its list, so when two offering rows
                ' share a subject only the first non-empty list survives. DataRow lookup by name
                ' ignores case, so Fk_Disciplina reads the FK_Disciplina column.
                If ListaLimiteFaltas.Count > 0 Then
                    If Not DictDisciplinasAtingiramLimiteFaltas.ContainsKey(row("Fk_Disciplina")) Then
                        DictDisciplinasAtingiramLimiteFaltas.Add(row("Fk_Disciplina"), ListaLimiteFaltas)
                    End If
                End If
            Next

            ' Adicionar ao objeto DictDisciplinasAtingiramLimiteFaltas a FK_Disciplina = -1 e os alunos atingidos do limite falt. por Maximo do curso
            If Not MaximoFaltasTurmaCurso Is Nothing Then
                ' This list holds only the course-wide results, stored under key -1.
                Dim ListaLimiteFaltasCurso As New List(Of DTOAlunoDisciplinasLimiteFaltas)
                ' Covers every student accumulated from component 14 offerings in either mode.
                For Each IDAluno As Integer In DictFaltasDaME_DictAlunoTotalFaltas.Keys
                    ' The exact half, as for a subject's MX rule above. The same for every student.
                    Dim LimiteFalt As Double = MaximoFaltasTurmaCurso.Maximo_Faltas / 2

                    ' A half limit of 0 flags nobody, but key -1 is still added below, with an
                    ' empty list. A full limit of 25 gives 12.5.
                    If LimiteFalt = 0 OrElse Not DictFaltasDaME_DictAlunoTotalFaltas(IDAluno) >= LimiteFalt Then
                        ' Não atingou metade do limite ME, sair
                        Continue For
                    End If

                    ' The flag compares with the full course maximum: with 25, a total of 30 gives
                    ' True and 14 gives False.
                    Dim AtingiuLimiteDisciplina As Boolean = DictFaltasDaME_DictAlunoTotalFaltas(IDAluno) >= MaximoFaltasTurmaCurso.Maximo_Faltas

                    ListaLimiteFaltasCurso.Add(New DTOAlunoDisciplinasLimiteFaltas(IDAluno, AtingiuLimiteDisciplina, False))
                Next

                ' Checked first so an existing -1 entry is never overwritten.
                If Not DictDisciplinasAtingiramLimiteFaltas.ContainsKey(-1) Then
                    DictDisciplinasAtingiramLimiteFaltas.Add(-1, ListaLimiteFaltasCurso)
                End If
            End If

            ' Se falta comportamento for contado por total de aulas,
            ' Recebe um objeto com todos os alunos que atingiram o limite de faltas, somando todas as disciplinas com faltas comportamentais FICAR COM A CARGA HORÁRIA TOTAL!

            Return DictDisciplinasAtingiramLimiteFaltas
        End Function
    End Class
End Namespace
