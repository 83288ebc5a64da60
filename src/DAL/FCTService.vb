' Manages student FCT placement records, each tied to a company, a company monitor and a
' supervising teacher, together with their attendance, hours, marks, dossiers and the PAP
' schedule. Reads use either the SubSonic query builder or SQL text built from qualified column
' names and run by CoreSQL.Q with named parameters. The larger reports build on the smaller
' counters in the same class: the attendance maps call the per-student hour and day totals, and
' the mark sheets combine marks from TurmaWebService with module data. The class keeps no state,
' and each method creates the helper services it needs.
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports InovarMais
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.[Shared]
Imports SubSonic
Imports CoreSQL = GalmelioMais.Core.SQL

Namespace DAL
''' <summary>
''' Has no fields, so calls do not affect each other. Writes and deletes go straight through the
''' SubSonic record classes, and every call runs its own queries.
''' </summary>
Public Class FCTService


    ''' <summary>
    ''' Deletes one placement row and, when it was the last placement under its FCT enrolment,
    ''' deletes that enrolment too. Returns 0 when the parent was removed, otherwise the parent's
    ''' key, so the caller can tell whether the enrolment still exists.
    ''' </summary>
    Public Function DeleteEstagioAluno(ByVal dto As DTOAlunosFCTEstagio, EnderecoIP As String, UtilizadorLOG As String) As Integer

        ' The log text is built from the DTO the caller passed, not from the database. The DTO
        ' must therefore carry the names and keys the log should show.
        Dim TextoLog As String = "Apagou registo PK:" & dto._PKMatriculaAlunoFCTEstagio & ", FKMatriculaFCT:" & dto._FKMatriculaAlunoFCT & ", Empresa:" & dto._NomeEmpresa & ", Monitor:" & dto._NomeMonitor & ", Orientador:" & dto._NomeOrientador & " "
        Dim LOG As New LogService
        ' Logging happens before the delete, so an entry is written even if the delete that
        ' follows throws.
        LOG.SaveLog("APAGOU MATRICULA FCT ESTÁGIO", EnderecoIP, TextoLog, "", Nothing, UtilizadorLOG, dto._PKMatriculaAlunoFCTEstagio)

        ' This delete must come before the query below. Otherwise the row just removed would still
        ' be counted as a remaining placement, and the parent would never be deleted.
        MatriculaAlunoFCTEstagio.Delete(dto._PKMatriculaAlunoFCTEstagio)

        ' Looks for any placements still linked to the same FCT enrolment after the delete. Only
        ' the key column is fetched, because only the row count matters.
        Dim Ds As DataSet = DB.Select(MatriculaAlunoFCTEstagio.Columns.Pk_MatriculaAlunoFCTEstagio).From(MatriculaAlunoFCTEstagio.Schema).
                                Where(MatriculaAlunoFCTEstagio.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(dto._FKMatriculaAlunoFCT).ExecuteDataSet()

        ' No remaining placements means the enrolment would be left empty. It is logged and
        ' deleted with the same IP and user as the placement.
        If Ds.Tables(0).Rows.Count = 0 Then
            'Apagar Matricula ALuno FCT
            TextoLog = "Apagou registo PK:" & dto._FKMatriculaAlunoFCT & ""
            LOG.SaveLog("APAGOU MATRICULA FCT", EnderecoIP, TextoLog, "", Nothing, UtilizadorLOG, dto._FKMatriculaAlunoFCT)
            MatriculaAlunoFCT.Delete(dto._FKMatriculaAlunoFCT)
            Return 0
        Else
            ' At least one placement remains, so the enrolment is kept and its key is returned.
            Return dto._FKMatriculaAlunoFCT
        End If


    End Function

    ''' <summary>
    ''' Loads every placement of the given FCT enrolments, with company name, monitor names and
    ''' supervising teacher names, as DTOs. Teacher names are resolved in memory from one batch load
    ''' instead of a join.
    ''' </summary>
    Public Function GetEstagiosAlunosFCT(LIDMatriculaFCT As List(Of Integer)) As List(Of DTOAlunosFCTEstagio)

        Dim UTIL As New UtilService
        Dim LDTO As New List(Of DTOAlunosFCTEstagio)
        ' Adds -1 to the caller's own list when it is empty, so the IN clause below always has a
        ' value and simply matches nothing. The caller sees the extra element afterwards.
        If LIDMatriculaFCT.Count = 0 Then LIDMatriculaFCT.Add(-1)

        Dim Ds As New DataSet
        ' The monitor's two name columns get the aliases NomeReduzido and NomeMonitor. The row
        ' reads below look them up by those exact names, so renaming an alias breaks them.
        Dim Sql = DB.Select(MatriculaAlunoFCTEstagio.Columns.Pk_MatriculaAlunoFCTEstagio, MatriculaAlunoFCTEstagio.Columns.Fk_MatriculaAlunoFCT,
                             MatriculaAlunoFCTEstagio.Columns.Fk_Empresa, Empresa.Columns.DesignacaoSocial,
                             MatriculaAlunoFCTEstagio.Columns.Fk_Monitor, Tables.MonitorEmpresa & "." & MonitorEmpresa.Columns.NomeReduzido & " AS NomeReduzido",
                             Tables.MonitorEmpresa & "." & MonitorEmpresa.Columns.Nome & " AS NomeMonitor",
                             MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador)
        Sql.From(MatriculaAlunoFCTEstagio.Schema)
        ' Both joins are inner joins. A placement whose company or monitor row is missing is left
        ' out of the result rather than returned with blank names.
        Sql.InnerJoin(Empresa.Pk_EmpresaColumn, MatriculaAlunoFCTEstagio.Fk_EmpresaColumn)
        Sql.InnerJoin(MonitorEmpresa.Pk_MonitorEmpresaColumn, MatriculaAlunoFCTEstagio.Fk_MonitorColumn)
        Sql.Where(MatriculaAlunoFCTEstagio.Columns.Fk_MatriculaAlunoFCT).In(LIDMatriculaFCT)
        Ds = Sql.ExecuteDataSet()

        ' Collects the distinct teacher keys of all returned rows, so the teachers can be loaded
        ' in one query.
        Dim LIDProfessor As List(Of Integer) = DataTables.Distinct(Ds.Tables(0), MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador).ToList
        ' With no rows the teacher list would be empty, so {0} is used as the IN list to keep the
        ' query valid. It matches no teacher.
        Dim LProfessor As List(Of Professor) = (New ProfessorCollection).Where(Professor.Pk_ProfessorColumn, SubSonic.Comparison.In,
                                                                               If(LIDProfessor.Count = 0, New List(Of Integer)({0}), LIDProfessor)).Load.GetList

        For Each row As DataRow In Ds.Tables(0).Rows

            ' A missing or null teacher key becomes 0. Find then returns Nothing, and both teacher
            ' names stay empty.
            Dim FKOrientador As Integer = DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador, 0)

            Dim NomeOrientador As String = ""
            Dim NomeReduzidoOrientador As String = ""

            Dim OProfessor As Professor = LProfessor.Find(Function(x) x.Pk_Professor = FKOrientador)
            If OProfessor IsNot Nothing Then
                NomeOrientador = OProfessor.Nome
                NomeReduzidoOrientador = OProfessor.NomeReduzido
                ' When the teacher has no stored short name, or only blanks, one is derived from
                ' the full name by UtilService.DaNomeReduzido.
                If Trim(NomeReduzidoOrientador) = "" Then
                    NomeReduzidoOrientador = UTIL.DaNomeReduzido(OProfessor.Nome)
                End If
            End If

            ' Constructor order: placement key, enrolment key, company key, company name, monitor
            ' key, monitor full name, monitor short name, teacher key, teacher full name, teacher
            ' short name. Changing the SELECT list means checking this order.
            LDTO.Add(New DTOAlunosFCTEstagio(DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Pk_MatriculaAlunoFCTEstagio, 0),
                                             DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Fk_MatriculaAlunoFCT, 0),
                                             DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Fk_Empresa, 0),
                                             DataRows.Try(row, Empresa.Columns.DesignacaoSocial, ""),
                                             DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Fk_Monitor, 0),
                                             DataRows.Try(row, "NomeMonitor", ""),
                                             DataRows.Try(row, "NomeReduzido", ""),
                                             DataRows.Try(row, MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador, 0),
                                             NomeOrientador, NomeReduzidoOrientador))
        Next

        ' The list follows the row order of the query. It is empty only when no placement matched
        ' the given enrolments.
        Return LDTO

    End Function

    ''' <summary>
    ''' Retorna o total de horas e dias frequentedas pelos alunos nos sumários dados à UFCD FCT para os sumários normais (não período de intervalo, férias, etc...)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetTotalHorasDiasFrequentadosAlunosSumariosNormaisFCT(IDTurma As Integer, DataInicio As Date, DataFim As Date,
                                             ValorFormulaParaHoras As Double, MinimhoHorasParaDias As Integer,
                                             SeparacaodeUFCDs As Boolean) As Dictionary(Of Integer, Tuple(Of Double, Integer, Double, Integer))

        ' Results are keyed by student. Each value is (hours, days, separated hours, separated
        ' days), and the last two stay 0 unless SeparacaodeUFCDs is set. Two queries feed the
        ' loop: one lists every summary per student and absence type, the other gives each
        ' student's enrolment situation and date.
        Dim RES As New Dictionary(Of Integer, Tuple(Of Double, Integer, Double, Integer))
        Dim UTIL As New UtilService
        Dim SERV As New MatriculaService
        Dim SQL As String = ""

        ' First half of the UNION: one row per summary, student, absence type and module internal
        ' code, for summaries given to a shift. DataSumario is the date converted to text and
        ' serves as a per-day key. DSumario keeps the real date for the cut-off test later.
        SQL = "SELECT " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", CONVERT(varchar," & ProfessorSumario.DataSumarioColumn.QualifiedName & ",112) AS DataSumario" &
              ", " & ProfessorSumario.DataSumarioColumn.QualifiedName & " AS DSumario" &
              ", " & Matricula.Fk_AlunoColumn.QualifiedName &
              ", ISNULL(" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", 0) AS FKTipoFalta" &
              ", " & ModuloCurricular.CodigoInternoColumn.QualifiedName & " "
        ' Uses nested join syntax. LinhaMatricula is joined to OfertaTurno and Matricula first,
        ' and that group is then bound to ProfessorSumario through the shared shift key in the ON
        ' clause that follows.
        SQL &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
        SQL &= Tables.LinhaMatricula & " INNER JOIN "
        SQL &= Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " ON "
        SQL &= ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
        ' The same nesting links the module: DistribuicaoModulo joins ModuloCurricular, and the
        ' pair is then bound to the summary through its module distribution key.
        SQL &= Tables.ModuloCurricular & " INNER JOIN "
        SQL &= Tables.DistribuicaoModulo & " ON " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " ON "
        SQL &= ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " LEFT OUTER JOIN "
        ' Left joins keep summaries the student attended. Those rows have no absence record, so
        ' ISNULL turns their absence type into 0, which the counters treat as present.
        SQL &= Tables.LinhaMatriculaFaltum & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & " LEFT OUTER JOIN "
        ' The absence type is matched on both the absence row and this summary. A student's
        ' absence therefore only marks the summary it was recorded against, not every summary of
        ' that enrolment line.
        SQL &= Tables.TempoTipoFaltum & " ON " & LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " AND "
        SQL &= ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & " "
        ' Discipline 323 is fixed here and in the second half. Both date bounds are cut to the day
        ' with .Date before SQLIsBetween builds the range.
        SQL &= "WHERE (" & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & UtilService.SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
        SQL &= "AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " <> 0) "
        ' Grouping on every selected value removes duplicate rows coming from the joins. The
        ' helpers still count distinct summary keys, because one summary can legitimately appear
        ' with several absence types.
        SQL &= "GROUP BY "
        SQL &= ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", "
        SQL &= ProfessorSumario.DataSumarioColumn.QualifiedName & ", "
        SQL &= Matricula.Fk_AlunoColumn.QualifiedName & ", "
        SQL &= ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", "
        SQL &= "ISNULL(" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", 0), "
        SQL &= ModuloCurricular.CodigoInternoColumn.QualifiedName & " "

        ' UNION also drops any row that is identical in both halves.
        SQL &= "UNION "

        ' Second half: summaries with no shift (shift key 0) are returned once, with FK_Aluno -1
        ' and absence type 0. These rows belong to no real student.
        SQL &= "SELECT " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", CONVERT(varchar," & ProfessorSumario.DataSumarioColumn.QualifiedName & ",112) AS DataSumario" &
              ", " & ProfessorSumario.DataSumarioColumn.QualifiedName & " AS DSumario" &
              ", - 1 AS FK_Aluno, 0 AS FKTipoFalta" &
              ", " & ModuloCurricular.CodigoInternoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
        SQL &= Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & "  ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
        SQL &= "WHERE (" & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & UtilService.SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
        SQL &= "AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = 0) "
        SQL &= "GROUP BY "
        SQL &= ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", "
        SQL &= ProfessorSumario.DataSumarioColumn.QualifiedName & ", "
        SQL &= ModuloCurricular.CodigoInternoColumn.QualifiedName & " "

        ' Holds both halves. The -1 rows become an entry of their own in the result dictionary,
        ' keyed -1.
        Dim DTListaTotalSumarios As DataTable = CoreSQL.Q(BdItem.Principal, SQL, CoreSQL.Parameter("IDTurma", IDTurma))
        'obter a situacão de desistido
        Dim FKSMDesistido As Integer = SERV.DaIDSituacaoMatricula(2, "F")
        'obter a situacão de anulada por faltas
        Dim FKSMAnuladaPorFaltas As Integer = SERV.DaIDSituacaoMatricula(2, "AB")
        'Obter todas as linhas de matricula dos alunos  - cuidado com a  - situacão da Matricula 
        SQL = "SELECT M_LinhaMatricula.FK_SituacaoMatricula, M_LinhaMatricula.DataSituacao, M_Matricula.FK_Aluno "
        ' Enrolment lines of the class for discipline 323 whose situation is not 1 and whose
        ' curricular offer has nonzero hours. This supplies each student's situation and its date.
        SQL &= "From M_LinhaMatricula INNER JOIN "
        SQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        SQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SQL &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        SQL &= "WHERE (M_OfertaCurricular.FK_Turma = @IDTurma) AND (M_LinhaMatricula.FK_SituacaoMatricula <> 1) AND (C_MatrizCurricular.FK_Disciplina = 323) AND (M_OfertaCurricular.CargaHoraria <> 0) "

        ' Read once and filtered per student in memory inside the loop.
        Dim DTTotalMatriculas As DataTable = CoreSQL.Q(BdItem.Principal, SQL, CoreSQL.Parameter("IDTurma", IDTurma))

        ' Includes -1 whenever summaries without a shift exist. That pseudo-student then goes
        ' through the same loop as a real one.
        Dim LIDAlunos As List(Of Integer) = DTListaTotalSumarios.ColumnAsList("FK_Aluno")
        ' One pass per distinct student, so RES.Add never meets the same key twice.
        For Each IDAluno As Integer In LIDAlunos.Distinct.ToList

            Dim TotalHoras As Double = 0

            'Separacões NOVAS do anuladas por faltas como na Disciplina normal
            Dim TotalDias As Integer = 0
            Dim TotalHorasFCT As Double = 0
            Dim TotalDiasFCT As Integer = 0
            ' Only the first matching line is used below. When a student has several enrolment
            ' lines, the others are ignored.
            Dim DRLinhaMatricula As DataRow() = DTTotalMatriculas.Select("FK_Aluno = " & IDAluno & "")

            ' Each student works on a fresh copy. Rows removed for one student's cut-off date do
            ' not disappear for the students after them.
            Dim DT As DataTable = DTListaTotalSumarios.Copy

            ' A student with no matching enrolment line keeps all their summaries.
            If DRLinhaMatricula IsNot Nothing AndAlso DRLinhaMatricula.Count > 0 Then

                'Eliminar os Sumarios dados depois da data da situação da matrícula
                If DRLinhaMatricula(0).Try("FK_SituacaoMatricula", 0) = BriteRix.SituacaoMatricula.NaoFrequencia Then Continue For

                ' The situation date marks the cut-off. When it is null the default 1900-01-01 is
                ' used, every summary of that student is later than it, and the student ends with
                ' zero hours and days.
                Dim DataDaSituacaoFinal As Date = DRLinhaMatricula(0).Try("DataSituacao", New Date(1900, 1, 1)).Date

                ' Rows past the cut-off are first gathered into a list and then removed from the
                ' copy in a second loop.
                Dim LDR As New List(Of DataRow)
                ' Example: with a cut-off on day 10 of a month, a summary on day 11 is removed,
                ' while one on day 10 stays, because the test is strictly greater than.
                For Each DRVar As DataRow In DT.Select("FK_Aluno = " & IDAluno & "")
                    If DRVar.Try("DSumario", New Date(1900, 1, 1)).Date > DataDaSituacaoFinal.Date Then
                        LDR.Add(DRVar)
                    End If
                Next
                For Each DR As DataRow In LDR
                    DT.Rows.Remove(DR)
                Next

            End If

            ' With separation, the helpers receive (True, False, False), which selects rows with
            ' CodigoInterno > 0, and (False, True, False), which selects rows with CodigoInterno <
            ' 0. The first results go into TotalHoras and TotalDias; the second into TotalHorasFCT
            ' and TotalDiasFCT.
            If SeparacaodeUFCDs Then

                TotalHoras = HorasDiasFreqAlunosSumNormaisFCT_GetHoras(DT, IDAluno, ValorFormulaParaHoras, True, False, False)
                TotalHorasFCT = HorasDiasFreqAlunosSumNormaisFCT_GetHoras(DT, IDAluno, ValorFormulaParaHoras, False, True, False)

                TotalDias = HorasDiasFreqAlunosSumNormaisFCT_GetDias(DT, IDAluno, ValorFormulaParaHoras, MinimhoHorasParaDias, True, False, False)
                TotalDiasFCT = HorasDiasFreqAlunosSumNormaisFCT_GetDias(DT, IDAluno, ValorFormulaParaHoras, MinimhoHorasParaDias, False, True, False)

            Else

                ' Without separation every row of the student counts, whatever its internal code,
                ' and the two separated values stay 0.
                TotalHoras = HorasDiasFreqAlunosSumNormaisFCT_GetHoras(DT, IDAluno, ValorFormulaParaHoras, False, False, True)
                TotalDias = HorasDiasFreqAlunosSumNormaisFCT_GetDias(DT, IDAluno, ValorFormulaParaHoras, MinimhoHorasParaDias, False, False, True)

            End If

            ' Tuple layout is (TotalHoras, TotalDias, TotalHorasFCT, TotalDiasFCT). Students
            ' skipped by the situation check above get no entry at all.
            RES.Add(IDAluno, Tuple.Create(TotalHoras, TotalDias, TotalHorasFCT, TotalDiasFCT))

        Next

        Return RES

    End Function

    ''' <summary>
    ''' Attended hours for one student: distinct summaries minus distinct summaries carrying absence
    ''' types 1, 3 or 4, multiplied by ValorFormulaParaHoras and passed to ArredondaParaValoresFSE.
    ''' The three flags choose the rows; only the first flag that is true is used.
    ''' </summary>
    Private Function HorasDiasFreqAlunosSumNormaisFCT_GetHoras(ByVal DT As DataTable, ByVal PKAluno As Integer, ByVal ValorFormulaParaHoras As Double, SoFCT As Boolean, SoUFCD As Boolean, FCTeUFCD As Boolean) As Double

        Dim UTIL As New UtilService

        Dim TotalSumarios As Integer = 0
        Dim DRAux() As DataRow = Nothing
        ' Checked in order SoUFCD, then SoFCT, then FCTeUFCD. With all three false, DRAux stays
        ' Nothing, the count stays 0, and the result is the rounding of 0.
        If SoUFCD Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno < 0")
        ElseIf SoFCT Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno > 0")
        ElseIf FCTeUFCD Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & "")
        End If
        If DRAux IsNot Nothing AndAlso DRAux.Count > 0 Then
            ' Distinct summary keys are counted, so a summary repeated by the joins counts once.
            TotalSumarios = DRAux.Distinct("Pk_ProfessorSumario").ToList.Count
        End If

        ' Example: 10 distinct summaries, 2 of them with an absence of type 1, 3 or 4, and
        ' ValorFormulaParaHoras 1.5 give (10 - 2) × 1.5 = 12 before the rounding call.
        Dim TotalAnuladas As Integer = 0
        DRAux = Nothing
        If SoUFCD Then
            ' Absence types other than 1, 3 and 4, and type 0 for present, are not subtracted, so
            ' those summaries count as attended.
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno < 0 AND FKTipoFalta IN (1, 3, 4)")
        ElseIf SoFCT Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno > 0 AND FKTipoFalta IN (1, 3, 4)")
        ElseIf FCTeUFCD Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND FKTipoFalta IN (1, 3, 4)")
        End If
        If DRAux IsNot Nothing AndAlso DRAux.Count > 0 Then
            TotalAnuladas = DRAux.Distinct("Pk_ProfessorSumario").ToList.Count
        End If

        'Arredondamento para baixo em todas as situalões para nao aparecer 0,05
        Return UTIL.ArredondaParaValoresFSE((TotalSumarios - TotalAnuladas) * ValorFormulaParaHoras)

    End Function

    ''' <summary>
    ''' Counts days on which the student reached MinimhoHorasParaDias attended hours. Each day is
    ''' worked out like the hours helper, on only that day's rows, and the flags select rows in the
    ''' same order of precedence.
    ''' </summary>
    Private Function HorasDiasFreqAlunosSumNormaisFCT_GetDias(ByVal DT As DataTable, ByVal PKAluno As Integer, ByVal ValorFormulaParaHoras As Double,
                                                         ByVal MinimhoHorasParaDias As Double, SoFCT As Boolean, SoUFCD As Boolean, FCTeUFCD As Boolean) As Integer

        Dim UTIL As New UtilService
        Dim TotalDias As Integer = 0
        Dim LStrDias As New List(Of String)
        Dim DRAux() As DataRow = Nothing

        If SoUFCD Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno < 0 ")
        ElseIf SoFCT Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno > 0 ")
        ElseIf FCTeUFCD Then
            DRAux = DT.Select("FK_Aluno = " & PKAluno & "")
        End If
        If DRAux IsNot Nothing AndAlso DRAux.Count > 0 Then
            ' Distinct text dates from the DataSumario column. Each one drives a single pass of
            ' the loop below.
            LStrDias = DataTables.Distinct(Of String)(DRAux, "DataSumario").ToList
        End If

        ' For each day, every summary of the day and those with absence types 1, 3 or 4 are
        ' selected again from the same table. Days are compared as the text produced by the
        ' query's CONVERT.
        For Each StrData As String In LStrDias
            'Este for esta dentro do FOR DIAS apenas 1 vez por DIA duas vezes, durante o mesmo dia nao tem cada sumario diferentes AS DIAS TEM SEMPRE A MESMA CARGA
            Dim DRSumarios() As DataRow = Nothing
            Dim DRSumariosFaltas() As DataRow = Nothing
            If SoUFCD Then
                DRSumarios = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno < 0 " & " and DataSumario = '" & StrData & "'")
                DRSumariosFaltas = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno < 0 " & " and DataSumario = '" & StrData & "' AND FKTipoFalta IN (1, 3, 4)")
            ElseIf SoFCT Then
                DRSumarios = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno > 0 " & " and DataSumario = '" & StrData & "'")
                DRSumariosFaltas = DT.Select("FK_Aluno = " & PKAluno & " AND CodigoInterno > 0 " & " and DataSumario = '" & StrData & "' AND FKTipoFalta IN (1, 3, 4)")
            ElseIf FCTeUFCD Then
                DRSumarios = DT.Select("FK_Aluno = " & PKAluno & " and DataSumario = '" & StrData & "'")
                DRSumariosFaltas = DT.Select("FK_Aluno = " & PKAluno & " and DataSumario = '" & StrData & "' AND FKTipoFalta IN (1, 3, 4)")
            End If

            Dim TotalFaltas As Integer = 0
            Dim TotalSumarios As Integer = 0
            If DRSumariosFaltas IsNot Nothing AndAlso DRSumariosFaltas.Count > 0 Then
                ' Both counts use distinct summary keys, just as in the hours helper, so repeated
                ' join rows do not inflate a day.
                TotalFaltas = DRSumariosFaltas.Distinct("Pk_ProfessorSumario").ToList.Count
            End If
            If DRSumarios IsNot Nothing AndAlso DRSumarios.Count > 0 Then
                TotalSumarios = DRSumarios.Distinct("Pk_ProfessorSumario").ToList.Count
            End If

            'Arredondamento para baixo em todas as situalões para nao aparecer 0,05
            Dim TotalHorasDia As Double = UTIL.ArredondaParaValoresFSE((TotalSumarios - TotalFaltas) * ValorFormulaParaHoras)
            ' Example: 4 summaries on a day, 1 with an absence, value 1.0 gives 3 hours; with a
            ' minimum of 3 the day counts, with 4 it does not. A minimum of 0 counts every day
            ' that has rows.
            If TotalHorasDia >= MinimhoHorasParaDias Then TotalDias += 1

        Next

        Return TotalDias

    End Function

    'Funcão calcula Total horas Frequentadas por Aluno em horas UFCD FTC
    Public Function DaTotalHorasFrequentadasFCTAluno(ByVal IDAluno As Integer, IDTurma As Integer, DataInicio As Date, DataFim As Date, ByVal TodosAnosLetivos As Boolean) As Double

        ' Sums the hours of attendance rows marked as not absent (Faltou = 0) for one student,
        ' within the date range, over one class or the class list returned by TurmaService.
        ' Returns 0 when nothing matches, otherwise the sum rounded to 2 places.
        Dim UTIL As New UtilService

        ' By default only the given class is searched.
        Dim LTurmas As List(Of Integer) = ({IDTurma}).ToList
        If TodosAnosLetivos Then
            Dim TURMASERV As New TurmaService
            LTurmas = TURMASERV.DaLista3TurmasCurso(IDTurma, 1)
        End If

        Dim SQL As String = ""
        ' The CASE returns 0 instead of NULL when no attendance row matches. An aggregate without
        ' GROUP BY still returns exactly one row.
        SQL = "SELECT CASE WHEN (SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") IS NULL) THEN 0 ELSE SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") END AS Total "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        ' The class list is inlined with UtilService.BuildIN, while the student is bound as
        ' @IDAluno. Only rows with Faltou = 0 are summed.
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " IN " & UtilService.BuildIN(LTurmas) & ") AND (" & MatriculaAlunoFCT.Columns.Fk_Aluno & " = @IDAluno) AND (" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & " = 0) "
        ' The full DataInicio and DataFim values are passed here, not cut to .Date as in the
        ' summary-based totals.
        SQL &= "AND (" & UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.Columns.Data, DataInicio, DataFim) & ") "

        ' Runs on the SubSonicProvider's default connection string, not on BdItem.Principal as
        ' some other methods in this class do.
        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDAluno", IDAluno))

        If DT.Rows.Count = 0 Then Return (0)
        ' Guards against a NULL in the single result cell, even though the CASE already returns 0
        ' for that case.
        If DT.Rows(0)(0) Is DBNull.Value Then Return (0)

        ' Rounded to 2 places with Math.Round, which uses its default midpoint rule.
        Return Math.Round(CType(DT.Rows(0)(0), Double), 2)

    End Function

    'Funcão calcula Total horas Frequentadas por Aluno em horas UFCD FTC
    Public Function DaTotalHorasFrequentadasFCTAluno(ByVal IDAluno As Integer, ListaTurmas As String, DataInicio As Date, DataFim As Date) As Double

        ' Same total as the overload above, but the classes arrive as ready-made SQL text. Only
        ' text matching the regex, a parenthesised comma list of optionally signed integers, each
        ' optionally in single quotes, such as (12, '13', -1), is accepted; anything else,
        ' including Nothing or 12,13 without brackets, returns 0.
        Dim UTIL As New UtilService

        'A lista de turmas tem de ser uma lista de números entre parênteses
        If ListaTurmas Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ListaTurmas, "^\(\s*'?-?\d+'?(\s*,\s*'?-?\d+'?)*\s*\)$") Then Return (0)

        Dim SQL As String = ""
        SQL = "SELECT CASE WHEN (SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") IS NULL) THEN 0 ELSE SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") END AS Total "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        ' ListaTurmas is inserted into the SQL as given, so only the regex check above limits what
        ' this text can contain.
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " IN " & ListaTurmas & ") AND (" & MatriculaAlunoFCT.Columns.Fk_Aluno & " = @IDAluno) AND (" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & " = 0) "
        SQL &= "AND (" & UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.Columns.Data, DataInicio, DataFim) & ") "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDAluno", IDAluno))

        If DT.Rows.Count = 0 Then Return (0)
        If DT.Rows(0)(0) Is DBNull.Value Then Return (0)

        Return Math.Round(CType(DT.Rows(0)(0), Double), 2)

    End Function

    ''' <summary>
    ''' Splits one student's attended placement hours by company. Each tuple is (company name, hours
    ''' rounded to 2 places, days with at least MinimoHoras hours). Only rows with Faltou = 0 in the
    ''' date range, for the listed classes, are read.
    ''' </summary>
    Public Function DaTotalHorasDiasFrequentadasFCTAluno(ByVal IDAluno As Integer, LIDTurma As List(Of Integer), DataInicio As Date, DataFim As Date, MinimoHoras As Double) As List(Of Tuple(Of String, Double, Integer))

        Dim LRES As New List(Of Tuple(Of String, Double, Integer))
        Dim SQL As String = ""

        ' One row per attendance record, not grouped. Hours and days are summed in memory below.
        SQL = "SELECT " & MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName & ", "
        SQL &= MatriculaAlunoAssiduidadeFCT.HorasColumn.QualifiedName & ", "
        SQL &= MatriculaAlunoFCTEstagio.Fk_EmpresaColumn.QualifiedName & ", "
        SQL &= Empresa.DesignacaoSocialColumn.QualifiedName & " "

        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Empresa & " ON " & MatriculaAlunoFCTEstagio.Fk_EmpresaColumn.QualifiedName & " = " & Empresa.Pk_EmpresaColumn.QualifiedName & " "
        ' The class list is inlined with BuildIN, while the student is bound as @IDAluno.
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " IN " & UtilService.BuildIN(LIDTurma) & ") AND (" & MatriculaAlunoFCT.Columns.Fk_Aluno & " = @IDAluno) AND (" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & " = 0) "
        SQL &= "AND (" & UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.Columns.Data, DataInicio, DataFim) & ") "
        ' Sorting by company name only affects the row order of the table. The per-company loop
        ' below takes its order from the Distinct call.
        SQL &= "ORDER BY " & Empresa.DesignacaoSocialColumn.QualifiedName & " "

        ' Runs on BdItem.Principal, unlike the overloads above that use the SubSonicProvider
        ' connection.
        Dim DT As DataTable = CoreSQL.Q(BdItem.Principal, SQL, CoreSQL.Parameter("IDAluno", IDAluno))

        ' One tuple is produced per distinct company key found in the rows.
        Dim LIDEmpresa As List(Of Integer) = DT.Distinct("FK_Empresa").ToList
        For Each IDEmpresa As Integer In LIDEmpresa

            Dim DesignacaoSocial As String = ""
            Dim TotalHoras As Double = 0
            Dim VarHoras As Double = 0
            Dim LData As New List(Of String)

            'Alteração 07 Setembro 2011 - contar para as datas com mais de 2 horas 
            For Each DR As DataRow In DT.Select("FK_Empresa = " & IDEmpresa & "")

                ' A null hours value counts as 0.
                VarHoras = DR.Try(MatriculaAlunoAssiduidadeFCT.Columns.Horas, 0.0)
                ' All rows of one company carry the same name, so reading it on every row simply
                ' keeps the last one.
                DesignacaoSocial = DR.Try(Empresa.Columns.DesignacaoSocial, "")

                ' With MinimoHoras 0 or less no date is ever added, so the day count is 0.
                ' DaMapaAssiduidadeFCT relies on this when minimum validation is off.
                If MinimoHoras > 0 AndAlso VarHoras >= MinimoHoras Then
                    ' Dates are kept as text. Two rows on the same date for the same company count
                    ' as one day, but each row is compared with the minimum on its own.
                    Dim StrDATA As String = DR.Try(MatriculaAlunoAssiduidadeFCT.Columns.Data, New Date(1900, 1, 1).ToShortDateString)
                    If LData.Contains(StrDATA) = False Then
                        LData.Add(StrDATA)
                    End If
                End If

                ' Every row's hours are added, including rows below the minimum that did not count
                ' as a day.
                TotalHoras += VarHoras

            Next

            ' Example: rows of 3, 1.5 and 3 hours on three different dates with a minimum of 2
            ' give (name, 7.5, 2).
            LRES.Add(Tuple.Create(DesignacaoSocial, UtilService.Arredonda(TotalHoras, 2), LData.Count))

        Next

        Return LRES

    End Function

    'Funcão calcula Total horas Frequentadas por Aluno-MAPA ASSIDUIDADE
    Public Function DaTotalHorasFrequentadasFCTAluno_MesAno(ByVal IDAluno As Integer, IDTurma As Integer, Ano As Integer, Mes As Integer) As Dictionary(Of Date, Double)

        ' Attended hours per calendar day of one month for one student in one class. This feeds
        ' the monthly attendance map.
        Dim UTIL As New UtilService
        Dim RES As New Dictionary(Of Date, Double)

        Dim SQL As String = ""
        ' Converts the stored date with CONVERT style 105, and sums hours per stored date value.
        ' The CASE makes an all-null sum read as 0.
        SQL = "SELECT CONVERT(DATETIME," & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Data & ",105) AS Data, CASE WHEN (SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") IS NULL) THEN 0 ELSE SUM(" & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & ") END AS Total "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) AND (" & MatriculaAlunoFCT.Columns.Fk_Aluno & " = @IDAluno) AND (" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & " = 0) "
        ' Year and month are bound as parameters and compared with YEAR() and MONTH() on the raw
        ' column.
        SQL &= "AND (YEAR(" & MatriculaAlunoAssiduidadeFCT.Columns.Data & ") = @Ano) AND (MONTH(" & MatriculaAlunoAssiduidadeFCT.Columns.Data & ") = @Mes) "
        SQL &= "GROUP BY " & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Data & " "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDTurma", IDTurma),
                                        CoreSQL.Parameter("IDAluno", IDAluno), CoreSQL.Parameter("Ano", Ano), CoreSQL.Parameter("Mes", Mes))

        For Each row As DataRow In DT.Rows
            ' CDateMinha turns the returned value into a Date, and the time part is dropped before
            ' it is used as the key.
            Dim DiaFCT As Date = UtilService.CDateMinha(row("Data"))
            ' Dictionary.Add needs one result row per calendar day. Grouping is on the stored
            ' value, so two stored values on the same day with different times would give two rows
            ' with the same key.
            RES.Add(DiaFCT.Date, Math.Round(CType(row("Total"), Double), 2))
        Next

        Return RES

    End Function

    ''' <summary>
    ''' retorna as faltas dadas na FCT para a turma
    ''' integer =fk_aluno
    ''' date =data faltada
    ''' integer = fixo 1
    ''' </summary>
    ''' <param name="IDTurma"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTotalFaltasFCTTurma(IDTurma As Integer) As List(Of Tuple(Of Integer, Date, Integer))

        ' One tuple per attendance row marked as absent in the class, with the fixed value 1 as
        ' the third item, so callers can add them up. Rows are not grouped, so the same student
        ' and date appear twice when recorded under two placements.
        Dim RES As New List(Of Tuple(Of Integer, Date, Integer))
        Dim SQL As String = ""
        SQL = "SELECT " & MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName & ", " & MatriculaAlunoFCT.Fk_AlunoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        ' ISNULL treats a null Faltou as 0, so only rows with a nonzero Faltou count as absences.
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) AND (ISNULL(" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & ",0) <> 0) "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDTurma", IDTurma))

        For Each row As DataRow In DT.Rows
            ' A missing student or date falls back to 0 and 1900-01-01.
            RES.Add(Tuple.Create(row.Try("FK_Aluno", 0), row.Try("Data", New Date(1900, 1, 1)).Date, 1))
        Next

        Return RES

    End Function

    ''' <summary>
    ''' Retorna lista dos dias que são utilizados na FCT fora da escola - mas que pertencem ao Calendário letivo da escola
    ''' </summary>
    ''' <param name="IDTurma"></param>
    ''' <param name="Ano"></param>
    ''' <param name="Mes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDiasFCTMesAno(IDTurma As Integer, Ano As Integer, Mes As Integer) As List(Of Date)

        ' Distinct calendar dates in one month on which any student of the class has an attendance
        ' row. Absent and present rows both count.
        Dim UTIL As New UtilService
        Dim RES As New List(Of Date)
        Dim SQL As String = ""

        SQL = "SELECT CONVERT(DATETIME," & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Data & ",105) AS Data "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        ' No Faltou filter here, unlike the hour totals, so a day on which everyone was absent is
        ' still listed.
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) "
        SQL &= "AND (YEAR(" & MatriculaAlunoAssiduidadeFCT.Columns.Data & ") = @Ano) AND (MONTH(" & MatriculaAlunoAssiduidadeFCT.Columns.Data & ") = @Mes) "
        ' GROUP BY on the stored date gives one row per distinct stored value.
        SQL &= "GROUP BY " & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Data & " "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDTurma", IDTurma),
                                        CoreSQL.Parameter("Ano", Ano), CoreSQL.Parameter("Mes", Mes))

        For Each row As DataRow In DT.Rows
            RES.Add(UtilService.CDateMinha(row("Data")))
        Next

        Return RES

    End Function

    ''' <summary>
    ''' Same as GetDiasFCTMesAno, but over a date range instead of a month. Dates are returned
    ''' without time parts, and a null date becomes 1900-01-01.
    ''' </summary>
    Public Function GetDiasFCT(IDTurma As Integer, Inicio As Date, Fim As Date) As List(Of Date)

        Dim UTIL As New UtilService
        Dim RES As New List(Of Date)
        Dim SQL As String = ""

        SQL = "SELECT " & MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) "
        SQL &= "AND (" & UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName, Inicio, Fim) & ") "
        SQL &= "GROUP BY " & MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName & " "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDTurma", IDTurma))

        For Each row As DataRow In DT.Rows
            RES.Add(row.Try(MatriculaAlunoAssiduidadeFCT.Columns.Data, New Date(1900, 1, 1)).Date)
        Next

        Return RES

    End Function

    'Funcão Horas Dadas por Professor - UFCD FCT
    Public Function DaTotalHorasDadasFCTProfessor(ByVal IDProfessor As Integer, IDTurma As Integer, DataInicio As Date, DataFim As Date) As Double

        ' Hours given by one supervising teacher to a class: the sum of end time minus start time
        ' of each distinct summary of type FCT in the date range. A summary belongs to the teacher
        ' through the placements of the summary's FCT enrolment.
        Dim UTIL As New UtilService
        Dim SQL As String = ""

        ' DISTINCT is needed because the placement join repeats a summary once per placement of
        ' the same enrolment with this teacher. Without it the summary's hours would be added
        ' several times.
        SQL = "SELECT DISTINCT " & SumarioOrientadorAluno.Pk_SumarioOrientadorAlunoColumn.QualifiedName & ", " & SumarioOrientadorAluno.HoraInicioSumarioColumn.QualifiedName & ", " & SumarioOrientadorAluno.HoraFimSumarioColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.SumarioOrientadorAluno & " INNER JOIN " & Tables.MatriculaAlunoFCT & " ON " & Tables.SumarioOrientadorAluno & "." & SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT & " = " & Tables.MatriculaAlunoFCT & "." & MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT & " "
        SQL &= "INNER JOIN " & Tables.MatriculaAlunoFCTEstagio & " ON " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " "
        ' Class and teacher are bound as parameters. The type text FCT and the day-cut date range
        ' are inlined.
        SQL &= "Where (" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) AND (" & SumarioOrientadorAluno.Columns.TipoSumario & " = 'FCT') AND (" & MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador & " = @IDProfessor) "
        SQL &= "AND (" & UtilService.SQLIsBetween(SumarioOrientadorAluno.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDTurma", IDTurma),
                                        CoreSQL.Parameter("IDProfessor", IDProfessor))

        Dim Horas As Double = 0
        For Each row As DataRow In DT.Rows
            ' A summary with no start time or no end time adds nothing.
            If Not (row("HoraInicioSumario") Is DBNull.Value) And Not (row("HoraFimSumario") Is DBNull.Value) Then
                Dim HoraInicioSumario As Date = row("HoraInicioSumario")
                Dim HoraFimSumario As Date = row("HoraFimSumario")
                Dim Tempo As New TimeSpan
                Tempo = HoraFimSumario - HoraInicioSumario
                ' A negative hour part means the end clock time is before the start, read as
                ' crossing midnight. Example: start 23:30, end 01:00 gives -22:30, and TimeSpan(2,
                ' -30, 0) turns it into 1:30.
                If Tempo.Hours < 0 Then
                    'Alterado dia 16/05/2013
                    Dim Horas24 As Integer = 24 + Tempo.Hours
                    Dim TempoNovo As New TimeSpan(Horas24, Tempo.Minutes, 0)
                    Tempo = TempoNovo
                End If
                ' TotalHours keeps the minutes as a fraction, so 1:30 adds 1.5.
                Horas += Tempo.TotalHours
            End If
        Next

        ' Rounded to 2 places after all summaries are added.
        Return Math.Round(Horas, 2)

    End Function

    'Funcão Horas Dadas por Professor - UFCD FCT
    Public Function DaTotalHorasDadasFCTProfessor(LIDTurma As List(Of Integer), DataInicio As Date, DataFim As Date) As List(Of Tuple(Of Integer, Integer, Double))

        ' Teacher hours for several classes at once, as (class, teacher, hours) tuples. The query
        ' runs once, and the results are split in memory per class and teacher pair.
        Dim RES As New List(Of Tuple(Of Integer, Integer, Double))
        Dim SQL As String = ""

        ' The teacher and class columns are part of the DISTINCT. A summary whose enrolment has
        ' placements with two different teachers counts once for each of them.
        SQL = "SELECT DISTINCT " & SumarioOrientadorAluno.Pk_SumarioOrientadorAlunoColumn.QualifiedName & ", " & SumarioOrientadorAluno.HoraInicioSumarioColumn.QualifiedName & ", " & SumarioOrientadorAluno.HoraFimSumarioColumn.QualifiedName & ", "
        SQL &= MatriculaAlunoFCTEstagio.Fk_ProfessorOrientadorColumn.QualifiedName & ", " & MatriculaAlunoFCT.Fk_TurmaColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.SumarioOrientadorAluno & " INNER JOIN " & Tables.MatriculaAlunoFCT & " ON " & Tables.SumarioOrientadorAluno & "." & SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT & " = " & Tables.MatriculaAlunoFCT & "." & MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT & " "
        SQL &= "INNER JOIN " & Tables.MatriculaAlunoFCTEstagio & " ON " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " "
        SQL &= "Where (" & MatriculaAlunoFCT.Columns.Fk_Turma & " IN " & UtilService.BuildIN(LIDTurma) & ") AND (" & SumarioOrientadorAluno.Columns.TipoSumario & " = 'FCT') "
        SQL &= "AND (" & UtilService.SQLIsBetween(SumarioOrientadorAluno.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") "

        ' No parameters are needed, because the class list and dates are inlined.
        Dim DT As DataTable = CoreSQL.Q(BdItem.Principal, SQL, CoreSQL.EmptyParam)

        ' Teachers come from all returned rows, so each class is checked against every teacher
        ' found in any class.
        Dim LIDPROFESSOR As List(Of Integer) = DT.ColumnAsList("Fk_ProfessorOrientador")
        For Each IDTurma As Integer In LIDTurma
            For Each IDProfessor As Integer In LIDPROFESSOR.Distinct.ToList

                Dim Horas As Double = 0

                ' Selects only the rows of the current class and teacher. Pairs with no rows give
                ' 0 hours.
                For Each row As DataRow In DT.Select("FK_Turma = " & IDTurma & " AND Fk_ProfessorOrientador = " & IDProfessor & "")

                    If Not (row("HoraInicioSumario") Is DBNull.Value) And Not (row("HoraFimSumario") Is DBNull.Value) Then

                        Dim HoraInicioSumario As Date = row.Try("HoraInicioSumario", New Date(1900, 1, 1, 0, 0, 0))
                        Dim HoraFimSumario As Date = row.Try("HoraFimSumario", New Date(1900, 1, 1, 0, 0, 0))
                        Dim Tempo As New TimeSpan

                        Tempo = HoraFimSumario - HoraInicioSumario
                        ' Same midnight wrap as in the single-teacher overload.
                        If Tempo.Hours < 0 Then
                            'Alterado dia 16/05/2013
                            Dim Horas24 As Integer = 24 + Tempo.Hours
                            Dim TempoNovo As New TimeSpan(Horas24, Tempo.Minutes, 0)
                            Tempo = TempoNovo
                        End If
                        Horas += Tempo.TotalHours

                    End If

                Next

                ' Pairs that total 0 hours are left out, so the list has no zero entries.
                If Horas = 0 Then
                Else
                    RES.Add(Tuple.Create(IDTurma, IDProfessor, UtilService.Arredonda(Horas, 2)))
                End If
            Next
        Next

        Return RES

    End Function

    ''' <summary>
    ''' Counts distinct dates on which one student has an attendance row, marked as not absent, with
    ''' at least MinimoHoras hours, over the listed classes and date range.
    ''' </summary>
    Public Function DaTotalDiasFrequentadasFCTAluno(ByVal IDAluno As Integer, LT As List(Of Integer), DataInicio As Date, DataFim As Date, MinimoHoras As Double) As Integer

        Dim UTIL As New UtilService
        Dim LDATAS As New List(Of String)
        Dim SQL As String = ""
        SQL = "SELECT " & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Data & " AS Dia, " & Tables.MatriculaAlunoAssiduidadeFCT & "." & MatriculaAlunoAssiduidadeFCT.Columns.Horas & " AS Horas "
        SQL &= "FROM " & Tables.MatriculaAlunoFCTEstagio & " INNER JOIN "
        SQL &= " " & Tables.MatriculaAlunoAssiduidadeFCT & " ON  "
        SQL &= MatriculaAlunoFCTEstagio.Pk_MatriculaAlunoFCTEstagioColumn.QualifiedName & "  = " & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatriculaAlunoFCT & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
        SQL &= "Where(" & MatriculaAlunoFCT.Columns.Fk_Turma & " IN " & UtilService.BuildIN(LT) & ") AND (" & MatriculaAlunoFCT.Columns.Fk_Aluno & " = @IDAluno) AND (" & MatriculaAlunoAssiduidadeFCT.Columns.Faltou & " = 0) "
        SQL &= "AND (" & UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.Columns.Data, DataInicio, DataFim) & ") "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("IDAluno", IDAluno))

        For Each row As DataRow In DT.Rows
            Dim VarHoras As Double = 0
            ' A null hours value stays 0, so that row only counts when MinimoHoras is 0 or less.
            If Not (row("Horas") Is DBNull.Value) Then
                VarHoras = row("Horas")
            End If
            ' Each row is tested alone. Example: 1 hour and 1 hour on the same date under two
            ' placements, with a minimum of 2, does not count that date.
            If VarHoras < MinimoHoras Then
            Else
                ' The date is kept as text, so a date that passes the minimum twice is counted
                ' once.
                If LDATAS.Contains(row("Dia")) Then
                Else
                    LDATAS.Add(row("Dia"))
                End If
            End If
        Next

        Return LDATAS.Count

    End Function

    ''' <summary>
    ''' Builds the attendance map for every student with a placement in the listed classes. Each row
    ''' has Nome, Horas, Dias and Empresa, sorted by name with DataTables.Sort. The layout depends
    ''' on ImprimirComEmpresa.
    ''' </summary>
    Public Function DaMapaAssiduidadeFCT(DataInicio As Date, DataFim As Date, Lturmas3Anos As List(Of Integer),
                                         IDProfessor As Integer, ImprimirComEmpresa As Boolean, ValidarMinimoHoras As Boolean) As DataTable

        Dim DTRes As New DataTable
        Dim TURMASERV As New TurmaService

        ' Column order must match the object arrays added below.
        DTRes.Columns.Add("Nome", GetType(String))
        DTRes.Columns.Add("Horas", GetType(Double))
        DTRes.Columns.Add("Dias", GetType(Integer))
        DTRes.Columns.Add("Empresa", GetType(String))
        DTRes.AcceptChanges()

        ' Students are found through GetListaAlunosFCT, so only those with at least one placement
        ' row appear.
        Dim LIDAluno As List(Of Tuple(Of Integer, String)) = GetListaAlunosFCT(Lturmas3Anos)

        For Each ITAluno As Tuple(Of Integer, String) In LIDAluno

            ' With company: one row per student and company, taken from the per-company hour and
            ' day totals.
            If ImprimirComEmpresa Then

                ' With ValidarMinimoHoras the day threshold is 2 hours. Without it 0 is passed,
                ' and that method then reports 0 days.
                For Each IT As Tuple(Of String, Double, Integer) In DaTotalHorasDiasFrequentadasFCTAluno(ITAluno.Item1, Lturmas3Anos,
                                                                       DataInicio, DataFim, If(ValidarMinimoHoras, 2, 0))
                    ' The student name is prefixed with " » " in this layout, so repeated rows of
                    ' the same student are marked. That prefix is part of the sorted text.
                    DTRes.Rows.Add(New Object() {" » " & ITAluno.Item2, IT.Item2, IT.Item3, IT.Item1})
                Next

            Else '########## IMPRIMIR SEM EMPRESA________________________________
                ' The class list is turned into the bracketed text the string overload checks, for
                ' example (4,5,6).
                Dim TherasFreq As Double = DaTotalHorasFrequentadasFCTAluno(ITAluno.Item1, "(" & Lturmas3Anos.ToCsv & ")", DataInicio, DataFim)
                ' This layout always uses a day threshold of 2, whatever ValidarMinimoHoras says.
                Dim TdiasFreq As Integer = DaTotalDiasFrequentadasFCTAluno(ITAluno.Item1, Lturmas3Anos, DataInicio, DataFim, 2)
                DTRes.Rows.Add(New Object() {ITAluno.Item2, TherasFreq, TdiasFreq, ""})
            End If
        Next

        DTRes.AcceptChanges()

        ' Rows are sorted by the Nome column, so the prefixed rows from the company layout sort on
        ' their prefix as well.
        Return DataTables.Sort(DTRes, "Nome", True).ToTable

    End Function

    ''' <summary>
    ''' Builds the same table by the same steps as the overload above, for callers that have no
    ''' teacher to pass.
    ''' </summary>
    Public Function DaMapaAssiduidadeFCT(DataInicio As Date, DataFim As Date, Lturmas3Anos As List(Of Integer),
                                        ImprimirComEmpresa As Boolean, ValidarMinimoHoras As Boolean) As DataTable

        Dim DTRes As New DataTable
        Dim TURMASERV As New TurmaService

        DTRes.Columns.Add("Nome", GetType(String))
        DTRes.Columns.Add("Horas", GetType(Double))
        DTRes.Columns.Add("Dias", GetType(Integer))
        DTRes.Columns.Add("Empresa", GetType(String))
        DTRes.AcceptChanges()

        Dim LIDAluno As List(Of Tuple(Of Integer, String)) = GetListaAlunosFCT(Lturmas3Anos)

        For Each ITAluno As Tuple(Of Integer, String) In LIDAluno

            If ImprimirComEmpresa Then

                For Each IT As Tuple(Of String, Double, Integer) In DaTotalHorasDiasFrequentadasFCTAluno(ITAluno.Item1, Lturmas3Anos,
                                                                       DataInicio, DataFim, If(ValidarMinimoHoras, 2, 0))
                    DTRes.Rows.Add(New Object() {" » " & ITAluno.Item2, IT.Item2, IT.Item3, IT.Item1})
                Next

            Else '########## IMPRIMIR SEM EMPRESA________________________________
                Dim TherasFreq As Double = DaTotalHorasFrequentadasFCTAluno(ITAluno.Item1, "(" & Lturmas3Anos.ToCsv & ")", DataInicio, DataFim)
                Dim TdiasFreq As Integer = DaTotalDiasFrequentadasFCTAluno(ITAluno.Item1, Lturmas3Anos, DataInicio, DataFim, 2)
                DTRes.Rows.Add(New Object() {ITAluno.Item2, TherasFreq, TdiasFreq, ""})
            End If
        Next

        DTRes.AcceptChanges()

        Return DataTables.Sort(DTRes, "Nome", True).ToTable

    End Function

    ''' <summary>
    ''' Turns a placement's attendance list from EmpresaService into a table with date text, hours
    ''' and absence flag. EntreDatas chooses between the date-range list and the full list.
    ''' </summary>
    Public Function DaFolhaAssiduidadeFCT(IDMatriculaAlunoFCTEstagio As Integer, EntreDatas As Boolean, DataInicio As Date, DataFim As Date) As DataTable

        Dim DT As New DataTable
        Dim SERVICE As New EmpresaService

        DT.Columns.Add("Data", GetType(String))
        DT.Columns.Add("Horas", GetType(Double))
        DT.Columns.Add("Faltou", GetType(Boolean))
        DT.AcceptChanges()

        Dim LDTO As New List(Of DTOFCTAssiduidade)
        If EntreDatas Then
            LDTO = SERVICE.DaListaAssiduidadeAlunoFCT(IDMatriculaAlunoFCTEstagio, DataInicio, DataFim) 'LISTA ENTRE DATAS
        Else
            LDTO = SERVICE.DaListaAssiduidadeAlunoFCT(IDMatriculaAlunoFCTEstagio) 'LISTA TODOS OS DIAS
        End If

        For Each DTO As DTOFCTAssiduidade In LDTO
            ' Rows keep the order in which EmpresaService returns them.
            DT.Rows.Add(New Object() {DTO.Dia_Marcacao, DTO.Horas_Marcacao, DTO._Faltou})
        Next

        DT.AcceptChanges()

        Return DT

    End Function

    ''' <summary>
    ''' Lists teacher summaries of type FCT as Data, Tempo and TextoSumario. When SumariosPorAluno
    ''' is false, 0 is passed instead of the enrolment key, and the flag itself is passed on.
    ''' </summary>
    Public Function DaSumariosFCT(IDMatriculaAluno As Integer, IDTurma As Integer, IDProfessorFCT As Integer, SumariosPorAluno As Boolean) As DataTable

        Dim DT As New DataTable
        Dim SERVICE As New EmpresaService

        DT.Columns.Add("Data", GetType(String))
        DT.Columns.Add("Tempo", GetType(String))
        DT.Columns.Add("TextoSumario", GetType(String))
        DT.AcceptChanges()

        Dim LDTO As List(Of DTOSumarioOrientadorAluno) = SERVICE.DaListaSumariosOrientadorAluno(If(SumariosPorAluno, IDMatriculaAluno, 0), IDTurma,
           IDProfessorFCT, "FCT", SumariosPorAluno)

        For Each DTO As DTOSumarioOrientadorAluno In LDTO
            ' Tempo is built as start text, " - ", end text. The date uses the short date format
            ' of the current culture.
            DT.Rows.Add(New Object() {DTO.DataSumario.ToShortDateString, DTO.Hora_Inicio & " - " & DTO.Hora_Fim, DTO.Sumario})
        Next

        DT.AcceptChanges()

        Return DT

    End Function

    ''' <summary>
    ''' Same listing for summaries of type PAP. The Tempo column is left empty for every row.
    ''' </summary>
    Public Function DaSumariosPAP(IDMatriculaAluno As Integer, IDTurma As Integer, IDProfessorPAP As Integer, SumariosPorAluno As Boolean) As DataTable

        Dim DT As New DataTable
        Dim SERVICE As New EmpresaService

        DT.Columns.Add("Data", GetType(String))
        DT.Columns.Add("Tempo", GetType(String))
        DT.Columns.Add("TextoSumario", GetType(String))
        DT.AcceptChanges()

        Dim LDTO As List(Of DTOSumarioOrientadorAluno) = SERVICE.DaListaSumariosOrientadorAluno(If(SumariosPorAluno, IDMatriculaAluno, 0),
                                                         IDTurma, IDProfessorPAP, "PAP", SumariosPorAluno)

        For Each DTO As DTOSumarioOrientadorAluno In LDTO
            DT.Rows.Add(New Object() {DTO.DataSumario.ToShortDateString, "", DTO.Sumario})
        Next

        DT.AcceptChanges()

        Return DT

    End Function

    ''' <summary>
    ''' Retorna a pauta de FCT 
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DaPautaAvaliacaoFCT(IDTurma As Integer, IDEscola As Integer, AnoCurricular123 As Boolean) As DataTable
        'Retorna os dados numa datatable

        Dim DT As New DataTable
        ' Builds the FCT mark sheet for all students returned by TurmaWebService for the class,
        ' with year, final and per-year marks written as number plus words. Year and class labels
        ' are shared by all rows and come from the first student that has them.
        Dim WebServiceTurma As New TurmaWebService
        Dim TurmaService As New TurmaService
        Dim UTIL As New UtilService

        DT.Columns.Add("NumProcesso", GetType(Integer))
        DT.Columns.Add("Nome", GetType(String))
        DT.Columns.Add("CF_1Ano", GetType(String)) 'nota 1 ano por extenso
        DT.Columns.Add("CF_2Ano", GetType(String)) 'nota 2 ano por extenso
        DT.Columns.Add("CF_3Ano", GetType(String)) 'nota 3 ano por extenso
        DT.Columns.Add("CF", GetType(String)) 'nota final por extenso
        DT.Columns.Add("AnoLectivo1", GetType(String)) 'ano lectivo 1 ano
        DT.Columns.Add("AnoLectivo2", GetType(String)) 'ano lectivo 2 ano
        DT.Columns.Add("AnoLectivo3", GetType(String)) 'ano lectivo 3 ano
        DT.Columns.Add("Turma1", GetType(String))
        DT.Columns.Add("Turma2", GetType(String))
        DT.Columns.Add("Turma3", GetType(String))
        DT.AcceptChanges()

        ' These labels are filled once, from the first student with a nonzero value, and then
        ' copied onto every row after the loop.
        Dim Turma1Ano As String = ""
        Dim Turma2Ano As String = ""
        Dim Turma3Ano As String = ""

        Dim AnoLectivo1Ano As String = "/"
        Dim AnoLectivo2Ano As String = "/"
        Dim AnoLectivo3Ano As String = "/"

        'retorna os alunos de todas as turmas que teem FCT na turma actual
        Dim LAlunos As List(Of DTOAlunoParaAvaliacaoFCT) = WebServiceTurma.DaListaAlunosParaAvaliacaoFCT(IDTurma, IDEscola, New List(Of Integer), False)

        ' Each student gets one row. A zero mark is shown as "--".
        For Each DTOAlunoFCT In LAlunos

            'preencher
            Dim Nota1AnoStr As String = "--"
            Dim Nota2AnoStr As String = "--"
            Dim Nota3AnoStr As String = "--"
            Dim NotafinalStr As String = "--"
            Dim StrNota As String = ""

            ' The "/" start value marks "not yet found". A year n gives "n/n+1", because + binds
            ' tighter than & in VB; a year of 0 keeps "/" so a later student can fill it.
            If AnoLectivo1Ano = "/" Then
                AnoLectivo1Ano = If(DTOAlunoFCT.AnoLectivo_1Ano = 0, "/", DTOAlunoFCT.AnoLectivo_1Ano & "/" & DTOAlunoFCT.AnoLectivo_1Ano + 1)
            End If

            If AnoLectivo2Ano = "/" Then
                AnoLectivo2Ano = If(DTOAlunoFCT.AnoLectivo_2Ano = 0, "/", DTOAlunoFCT.AnoLectivo_2Ano & "/" & DTOAlunoFCT.AnoLectivo_2Ano + 1)
            End If

            If AnoLectivo3Ano = "/" Then
                AnoLectivo3Ano = If(DTOAlunoFCT.AnoLectivo_3Ano = 0, "/", DTOAlunoFCT.AnoLectivo_3Ano & "/" & DTOAlunoFCT.AnoLectivo_3Ano + 1)
            End If

            ' The class name is looked up only once, for the first student whose class key is
            ' nonzero. AnoCurricular123 is passed on to choose the name format.
            If Turma1Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_1Ano = 0) Then Turma1Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_1Ano, AnoCurricular123)
            End If

            If Turma2Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_2Ano = 0) Then Turma2Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_2Ano, AnoCurricular123)
            End If

            If Turma3Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_3Ano = 0) Then Turma3Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_3Ano, AnoCurricular123)
            End If

            ' The mark becomes text in the current culture and is split on commas only. Example:
            ' 14,5 gives "14,5 (" + words for 14 + " vírgula " + words for 5 + ")". A culture that
            ' writes 14.5 is not split, and the whole text goes to PorExtenso2.
            If Not (DTOAlunoFCT.Nota_1Ano = 0) Then

                StrNota = DTOAlunoFCT.Nota_1Ano
                Dim StringnotaDecimal1Ano() = Split(StrNota, ",")
                If UBound(StringnotaDecimal1Ano) = 0 Then
                    Nota1AnoStr = StrNota & " (" & UTIL.PorExtenso2(StrNota) & ")"
                Else
                    Nota1AnoStr = StrNota & " (" & UTIL.PorExtenso2(StringnotaDecimal1Ano(0)) _
                                           & " vírgula " & UTIL.PorExtenso2(StringnotaDecimal1Ano(1)) & ")"
                End If
            End If

            ' Same conversion for the second year.
            If Not (DTOAlunoFCT.Nota_2Ano = 0) Then

                StrNota = DTOAlunoFCT.Nota_2Ano
                Dim StringnotaDecimal2Ano() = Split(StrNota, ",")
                If UBound(StringnotaDecimal2Ano) = 0 Then
                    Nota2AnoStr = StrNota & " (" & UTIL.PorExtenso2(StrNota) & ")"
                Else
                    Nota2AnoStr = StrNota & " (" & UTIL.PorExtenso2(StringnotaDecimal2Ano(0)) _
                        & " vírgula " & UTIL.PorExtenso2(StringnotaDecimal2Ano(1)) & ")"
                End If
            End If

            ' Same conversion for the third year.
            If Not (DTOAlunoFCT.Nota_3Ano = 0) Then

                StrNota = DTOAlunoFCT.Nota_3Ano
                Dim StringnotaDecimal3Ano() = Split(StrNota, ",")
                If UBound(StringnotaDecimal3Ano) = 0 Then
                    Nota3AnoStr = StrNota & " (" & UTIL.PorExtenso2(StrNota) & ")"
                Else
                    Nota3AnoStr = StrNota & " (" & UTIL.PorExtenso2(StringnotaDecimal3Ano(0)) _
                        & " vírgula " & UTIL.PorExtenso2(StringnotaDecimal3Ano(1)) & ")"
                End If
            End If

            ' Same conversion for the final mark.
            If Not (DTOAlunoFCT.Nota_Final = 0) Then

                StrNota = DTOAlunoFCT.Nota_Final
                Dim StringnotaDecimalFinal() = Split(StrNota, ",")

                If UBound(StringnotaDecimalFinal) = 0 Then
                    NotafinalStr = StrNota & " (" & UTIL.PorExtenso2(StrNota) & ")"
                Else
                    NotafinalStr = StrNota & " (" & UTIL.PorExtenso2(StringnotaDecimalFinal(0)) _
                        & " vírgula " & UTIL.PorExtenso2(StringnotaDecimalFinal(1)) & ")"
                End If
            End If

            ' The labels added here are only those known so far. The loop after this one
            ' overwrites them with the final shared values.
            DT.Rows.Add(New Object() {DTOAlunoFCT.Numero_Processo, DTOAlunoFCT.Nome_Aluno, Nota1AnoStr, Nota2AnoStr,
                                      Nota3AnoStr, NotafinalStr,
                                      AnoLectivo1Ano, AnoLectivo2Ano, AnoLectivo3Ano, Turma1Ano, Turma2Ano, Turma3Ano})
        Next

        DT.AcceptChanges()

        'LOOP NA DATATABLE PARA COLOCAR AS TURMAS CORRECTAS POR LINHA DE REGISTO
        For Each row As DataRow In DT.Rows
            ' Every row gets the same labels, including rows added before the labels were found.
            row("AnoLectivo1") = AnoLectivo1Ano
            row("AnoLectivo2") = AnoLectivo2Ano
            row("AnoLectivo3") = AnoLectivo3Ano
            row("Turma1") = Turma1Ano
            row("Turma2") = Turma2Ano
            row("Turma3") = Turma3Ano
        Next

        DT.AcceptChanges()

        ' Sorting by Nome through the default view, then copying it with ToTable, gives a new
        ' table in that order.
        Dim VA As DataView = DT.DefaultView
        VA.Sort = "Nome"

        Return VA.ToTable

    End Function

    ''' <summary>
    ''' Retorna a Pauta de avaliação UFCD FCT
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DaPautaAvaliacaoFCT_PS_Est_F(IDTurma As Integer, IDEscola As Integer, AnoCurricular123 As Boolean) As DataTable
        'Retorna os dados numa datatable

        Dim DT As New DataTable
        ' Same mark sheet as DaPautaAvaliacaoFCT, with marks as plain text instead of words. It
        ' adds separate simulated-practice (PS) and placement (EST) marks for each year.
        Dim WebServiceTurma As New TurmaWebService
        Dim TurmaService As New TurmaService
        Dim UTIL As New UtilService

        DT.Columns.Add("NumProcesso", GetType(Integer))
        DT.Columns.Add("Nome", GetType(String))
        DT.Columns.Add("CF_1Ano", GetType(String)) 'nota 1 ano
        DT.Columns.Add("CF_2Ano", GetType(String)) 'nota 2 ano
        DT.Columns.Add("CF_3Ano", GetType(String)) 'nota 3 ano
        DT.Columns.Add("CF", GetType(String)) 'nota final
        DT.Columns.Add("AnoLectivo1", GetType(String)) 'ano lectivo 1 ano
        DT.Columns.Add("AnoLectivo2", GetType(String)) 'ano lectivo 2 ano
        DT.Columns.Add("AnoLectivo3", GetType(String)) 'ano lectivo 3 ano
        DT.Columns.Add("Turma1", GetType(String))
        DT.Columns.Add("Turma2", GetType(String))
        DT.Columns.Add("Turma3", GetType(String))

        'Adicionar Praticas Simuladas e Estagio
        DT.Columns.Add("PS_1Ano", GetType(String))
        ' The PS and EST columns come after the twelve shared columns. The row arrays below follow
        ' that order.
        DT.Columns.Add("EST_1Ano", GetType(String))
        DT.Columns.Add("PS_2Ano", GetType(String))
        DT.Columns.Add("EST_2Ano", GetType(String))
        DT.Columns.Add("PS_3Ano", GetType(String))
        DT.Columns.Add("EST_3Ano", GetType(String))

        DT.AcceptChanges()

        Dim Turma1Ano As String = ""
        Dim Turma2Ano As String = ""
        Dim Turma3Ano As String = ""

        Dim AnoLectivo1Ano As String = "/"
        Dim AnoLectivo2Ano As String = "/"
        Dim AnoLectivo3Ano As String = "/"

        'retorna os alunos de todas as turmas que teem FCT na turma actual
        Dim LAlunos As List(Of DTOAlunoParaAvaliacaoFCT) = WebServiceTurma.DaListaAlunosParaAvaliacaoFCT(IDTurma, IDEscola,
                                                                                                          New List(Of Integer), False)

        For Each DTOAlunoFCT In LAlunos

            'preencher
            Dim Nota1AnoStr As String = "--"
            Dim Nota2AnoStr As String = "--"
            Dim Nota3AnoStr As String = "--"
            Dim NotafinalStr As String = "--"

            'Adicionar
            Dim PS_1AnoStr As String = "--"
            Dim EST_1AnoStr As String = "--"
            Dim PS_2AnoStr As String = "--"
            Dim EST_2AnoStr As String = "--"
            Dim PS_3AnoStr As String = "--"
            Dim EST_3AnoStr As String = "--"

            ' Labels follow the same first-found rule as in DaPautaAvaliacaoFCT and are copied
            ' onto every row after the loop.
            If AnoLectivo1Ano = "/" Then
                AnoLectivo1Ano = If(DTOAlunoFCT.AnoLectivo_1Ano = 0, "/", DTOAlunoFCT.AnoLectivo_1Ano & "/" & DTOAlunoFCT.AnoLectivo_1Ano + 1)
            End If

            If AnoLectivo2Ano = "/" Then
                AnoLectivo2Ano = If(DTOAlunoFCT.AnoLectivo_2Ano = 0, "/", DTOAlunoFCT.AnoLectivo_2Ano & "/" & DTOAlunoFCT.AnoLectivo_2Ano + 1)
            End If

            If AnoLectivo3Ano = "/" Then
                AnoLectivo3Ano = If(DTOAlunoFCT.AnoLectivo_3Ano = 0, "/", DTOAlunoFCT.AnoLectivo_3Ano & "/" & DTOAlunoFCT.AnoLectivo_3Ano + 1)
            End If

            If Turma1Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_1Ano = 0) Then Turma1Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_1Ano, AnoCurricular123)
            End If

            If Turma2Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_2Ano = 0) Then Turma2Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_2Ano, AnoCurricular123)
            End If

            If Turma3Ano = "" Then
                If Not (DTOAlunoFCT.FKTurma_3Ano = 0) Then Turma3Ano = TurmaService.DaNomeDaTurma(DTOAlunoFCT.FKTurma_3Ano, AnoCurricular123)
            End If

            'Colocar no 1 ANO
            If Not (DTOAlunoFCT._DtoFCTPSEst_1Ano Is Nothing) Then

                ' The per-year PS and placement record may be Nothing. Then both marks stay "--",
                ' as they do when a mark is 0.
                If Not (DTOAlunoFCT._DtoFCTPSEst_1Ano._NotaPraticaSimulada = 0) Then
                    PS_1AnoStr = DTOAlunoFCT._DtoFCTPSEst_1Ano._NotaPraticaSimulada
                End If

                If Not (DTOAlunoFCT._DtoFCTPSEst_1Ano._NotaEstagio = 0) Then
                    EST_1AnoStr = DTOAlunoFCT._DtoFCTPSEst_1Ano._NotaEstagio
                End If

            End If

            If Not (DTOAlunoFCT.Nota_1Ano = 0) Then
                ' The numeric mark is turned into text implicitly, in the current culture.
                Nota1AnoStr = DTOAlunoFCT.Nota_1Ano
            End If

            'colocar no 2 ANO
            If Not (DTOAlunoFCT._DtoFCTPSEst_2Ano Is Nothing) Then

                If Not (DTOAlunoFCT._DtoFCTPSEst_2Ano._NotaPraticaSimulada = 0) Then
                    PS_2AnoStr = DTOAlunoFCT._DtoFCTPSEst_2Ano._NotaPraticaSimulada
                End If

                If Not (DTOAlunoFCT._DtoFCTPSEst_2Ano._NotaEstagio = 0) Then
                    EST_2AnoStr = DTOAlunoFCT._DtoFCTPSEst_2Ano._NotaEstagio
                End If

            End If

            If Not (DTOAlunoFCT.Nota_2Ano = 0) Then
                Nota2AnoStr = DTOAlunoFCT.Nota_2Ano
            End If

            'colocar no 3 ANO
            If Not (DTOAlunoFCT._DtoFCTPSEst_3Ano Is Nothing) Then

                If Not (DTOAlunoFCT._DtoFCTPSEst_3Ano._NotaPraticaSimulada = 0) Then
                    PS_3AnoStr = DTOAlunoFCT._DtoFCTPSEst_3Ano._NotaPraticaSimulada
                End If

                If Not (DTOAlunoFCT._DtoFCTPSEst_3Ano._NotaEstagio = 0) Then
                    EST_3AnoStr = DTOAlunoFCT._DtoFCTPSEst_3Ano._NotaEstagio
                End If

            End If

            If Not (DTOAlunoFCT.Nota_3Ano = 0) Then
                Nota3AnoStr = DTOAlunoFCT.Nota_3Ano
            End If

            If Not (DTOAlunoFCT.Nota_Final = 0) Then
                NotafinalStr = DTOAlunoFCT.Nota_Final
            End If

            ' Eighteen values in the order the columns were added: the twelve shared ones, then PS
            ' and EST for years 1, 2 and 3.
            DT.Rows.Add(New Object() {DTOAlunoFCT.Numero_Processo, DTOAlunoFCT.Nome_Aluno, Nota1AnoStr, Nota2AnoStr,
                                      Nota3AnoStr, NotafinalStr, AnoLectivo1Ano, AnoLectivo2Ano, AnoLectivo3Ano,
                                      Turma1Ano, Turma2Ano, Turma3Ano, PS_1AnoStr, EST_1AnoStr, PS_2AnoStr, EST_2AnoStr,
                                      PS_3AnoStr, EST_3AnoStr})

        Next

        DT.AcceptChanges()

        'LOOP NA DATATABLE PARA COLOCAR AS TURMAS CORRECTAS POR LINHA DE REGISTO
        For Each row As DataRow In DT.Rows
            ' Same copy of the shared labels onto every row as in the plain mark sheet.
            row("AnoLectivo1") = AnoLectivo1Ano
            row("AnoLectivo2") = AnoLectivo2Ano
            row("AnoLectivo3") = AnoLectivo3Ano
            row("Turma1") = Turma1Ano
            row("Turma2") = Turma2Ano
            row("Turma3") = Turma3Ano
        Next

        DT.AcceptChanges()

        Dim VA As DataView = DT.DefaultView
        VA.Sort = "Nome"

        Return VA.ToTable

    End Function

    ''' <summary>
    ''' Retorna a Pauta de avaliação UFCD FCT
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DaPautaAvaliacaoFCT_UFCDs(IDTurma As Integer, IDEscola As Integer, AnoCurricular123 As Boolean, ConfigOrdemNAturalModulos As Boolean) As DataTable
        'Retorna os dados numa datatable

        Dim DT As New DataTable
        ' Builds the FCT mark sheet with UFCD modules: year marks and the final mark, up to twelve
        ' module marks, and up to twelve module codes used as headings. Marks are fetched once per
        ' module from ModuloService and looked up per student.
        Dim WebServiceTurma As New TurmaWebService
        Dim TurmaService As New TurmaService
        Dim UTIL As New UtilService
        Dim CServ As New CursoService
        ' Unlike the SQL in this class, which has the discipline number fixed in the text, this
        ' method takes the discipline key from the BriteRix.Disciplina.FCT constant.
        Dim IDDisciplinaFCT As Integer = BriteRix.Disciplina.FCT

        DT.Columns.Add("NumProcesso", GetType(Integer))
        DT.Columns.Add("Nome", GetType(String))
        ' Year marks are numeric columns here, while CF is text, so it can hold "--".
        DT.Columns.Add("CF_1Ano", GetType(Double))
        DT.Columns.Add("CF_2Ano", GetType(Double))
        DT.Columns.Add("CF_3Ano", GetType(Double))
        DT.Columns.Add("CF", GetType(String))

        ' The first nine module marks go into Modulo1 to Modulo9, and marks ten to twelve into
        ' CampoExtra1 to CampoExtra3. Twelve mark columns in all.
        DT.Columns.Add("Modulo1", GetType(Double))
        DT.Columns.Add("Modulo2", GetType(Double))
        DT.Columns.Add("Modulo3", GetType(Double))
        DT.Columns.Add("Modulo4", GetType(Double))
        DT.Columns.Add("Modulo5", GetType(Double))
        DT.Columns.Add("Modulo6", GetType(Double))
        DT.Columns.Add("Modulo7", GetType(Double))
        DT.Columns.Add("Modulo8", GetType(Double))
        DT.Columns.Add("Modulo9", GetType(Double))

        DT.Columns.Add("CampoExtra1", GetType(Double))
        DT.Columns.Add("CampoExtra2", GetType(Double))
        DT.Columns.Add("CampoExtra3", GetType(Double))

        'Adicionar as 12 colunas com os códigos das UFCDs
        DT.Columns.Add("M1", GetType(String))
        ' Codes of the first twelve modules, repeated on every row so a report can use them as
        ' headings.
        DT.Columns.Add("M2", GetType(String))
        DT.Columns.Add("M3", GetType(String))
        DT.Columns.Add("M4", GetType(String))
        DT.Columns.Add("M5", GetType(String))
        DT.Columns.Add("M6", GetType(String))
        DT.Columns.Add("M7", GetType(String))
        DT.Columns.Add("M8", GetType(String))
        DT.Columns.Add("M9", GetType(String))
        DT.Columns.Add("M10", GetType(String))
        DT.Columns.Add("M11", GetType(String))
        DT.Columns.Add("M12", GetType(String))

        DT.AcceptChanges()

        'retorna os alunos de todas as turmas que teem FCT na turma actual
        Dim LAlunos As List(Of DTOAlunoParaAvaliacaoFCT) = WebServiceTurma.DaListaAlunosParaAvaliacaoFCT(IDTurma, IDEscola,
                                                                                                          New List(Of Integer), False)

        Dim MODULOSERVICE As New MatriculaService
        ' Lists the class's modules for the discipline. ConfigOrdemNAturalModulos decides their
        ' order.
        Dim DT_Modulos As DataTable = MODULOSERVICE.DaModulosTurmaDisciplina(IDTurma, IDDisciplinaFCT, ConfigOrdemNAturalModulos, IDEscola)

        'TABELA chave MODULO simulada para encher no pivot da lista de FCT com UFCDs
        Dim PivotNotasAluno As New Dictionary(Of Integer, DataTable)
        'CRIA DICIONARIO COM NAS CHAVES OS MODULOS DA DISCIPLINA e value um nome unico para cada coluna
        Dim DICModulos As New Dictionary(Of Integer, String)
        ' Only modules with CodigoInterno < 0 are kept, keyed by module key with the module code
        ' as value. Add throws if the same module key appears twice.
        For Each DRVar As DataRow In DT_Modulos.Select("CodigoInterno < 0 ")
            DICModulos.Add(DRVar.Try(ModuloCurricular.Columns.Pk_ModuloCurricular, 0), DRVar.Try(ModuloCurricular.Columns.Codigo, ""))
        Next

        'DT modelo para a DS - apenas para actualizar linhas matricula FCT modulos, com notas
        Dim DTAlunosFCT As New DataTable
        ' Template table in the shape ModuloService expects. Only FK_Aluno carries real data; the
        ' other columns hold placeholders.
        DTAlunosFCT.Columns.Add("NumOrdem", GetType(Integer))
        DTAlunosFCT.Columns.Add("FK_Aluno", GetType(Integer))
        DTAlunosFCT.Columns.Add("NomeAluno", GetType(String))
        DTAlunosFCT.Columns.Add("Idade", GetType(Integer))
        DTAlunosFCT.Columns.Add("Situacao", GetType(String))
        DTAlunosFCT.Columns.Add("Processo", GetType(Integer))
        DTAlunosFCT.Columns.Add("IDMatricula", GetType(Integer))
        DTAlunosFCT.Columns.Add("IDLinhaMatricula", GetType(Integer))
        DTAlunosFCT.AcceptChanges()

        For Each DTOAlunosFCT As DTOAlunoParaAvaliacaoFCT In LAlunos
            ' Placeholder values: order 0, empty name, age 0, situation "X", and 0 for process,
            ' enrolment and enrolment line.
            DTAlunosFCT.Rows.Add(New Object() {0, DTOAlunosFCT.FK_Aluno, "", 0, "X",
                                               0, 0, 0})
        Next
        DTAlunosFCT.AcceptChanges()

        'DS modelo para a DS - apenas para actualizar linhas matricula FCT modulos, com notas
        Dim DSAlunosFCT As New DataSet
        ' The template must sit inside a DataSet, because that is what the module service is
        ' given.
        DSAlunosFCT.Tables.Add(DTAlunosFCT)

        'Descobrir ID da oferta curricular da Disciplina UFCD para as FCT
        Dim IDOFERTACURRICULAR As Integer = CServ.DaIDOfertaCurricularPelaTurmaDisciplina(IDTurma, IDDisciplinaFCT)

        'Descobrir o ID do componente de formacao via a oferta curricular
        Dim IDCOMPONENTEFORMACAO As Integer = CServ.DaIDComponenteFormacaoPelaOfertaCurricular(IDOFERTACURRICULAR)

        'CRIAR UMA LISTA DE ALUNOS COM NOTAS DE UFCS da FCT
        Dim LIDMODULOS As List(Of Integer) = DICModulos.Keys.ToList
        ' Names are collected in the same key order that the mark loop below walks, so column Mn
        ' and the n-th mark refer to the same module.
        Dim LColunasModulos_Nomes As New List(Of String)
        ' One service call per module. Each returns that module's marks for the students in the
        ' template.
        For Each IDMODULO As Integer In LIDMODULOS

            Dim DTModulo As DataTable = (New ModuloService).DaListaAlunosClassificacoesModulosProfessorDataTable(DSAlunosFCT, IDMODULO, IDTurma,
                                                                                                                     IDDisciplinaFCT, IDEscola, IDCOMPONENTEFORMACAO)

            ' Stored per module key for the lookups inside the student loop.
            PivotNotasAluno.Add(IDMODULO, DTModulo)
            LColunasModulos_Nomes.Add(DICModulos(IDMODULO))

        Next

        'para as FCTs sem UFCDs definidas - completar os nomes das colunas
        ' Pads the names to at least 14 entries, so the indexed reads below never go out of range
        ' when there are fewer than 12 modules.
        For II As Integer = LColunasModulos_Nomes.Count To 13
            LColunasModulos_Nomes.Add("")
        Next

        ' One row per student from the TurmaWebService list.
        For Each DTOAlunoFCT In LAlunos

            'preencher
            Dim Nota1Ano As Double = DTOAlunoFCT.Nota_1Ano
            Dim Nota2Ano As Double = DTOAlunoFCT.Nota_2Ano
            Dim Nota3Ano As Double = DTOAlunoFCT.Nota_3Ano

            Dim LNotas As New List(Of Double)

            Dim Count As Integer = 1

            ' Walks the same dictionary as the name list, so the marks line up with the module
            ' codes.
            For Each IDMODULO As Integer In DICModulos.Keys

                If Count > 9 Then
                    Exit For
                End If
                Dim DTModulo As DataTable = PivotNotasAluno(IDMODULO)

                ' Only the first matching row of the student is used. A missing or null mark
                ' becomes 0.
                Dim DRLista As DataRow() = DTModulo.Select("FK_Aluno = " & DTOAlunoFCT.FK_Aluno & "")

                If DRLista IsNot Nothing AndAlso DRLista.Count > 0 Then

                    LNotas.Add(DRLista(0).Try("Nota", 0.0))

                Else
                    ' A student with no row for the module gets 0, so the positions stay aligned
                    ' with the names.
                    LNotas.Add(0D)

                End If

            Next

            'para as FCTs sem UFCDs definidas - completar as colunas de UFCDs com zeros
            ' Pads the marks to at least 14 values, for the same reason as the names.
            For II As Integer = LNotas.Count To 13
                LNotas.Add(0D)
            Next

            'ler a CF do aluno
            Dim CF As String = "--"
            ' The final mark is shown as text, or "--" when it is 0.
            If Not (DTOAlunoFCT.Nota_Final = 0) Then
                CF = DTOAlunoFCT.Nota_Final
            End If

            ' Thirty values: six shared ones, marks 0 to 11 into Modulo1 to Modulo9 and
            ' CampoExtra1 to CampoExtra3, then names 0 to 11 into M1 to M12. Modules beyond the
            ' twelfth are not shown.
            DT.Rows.Add(New Object() {DTOAlunoFCT.Numero_Processo, DTOAlunoFCT.Nome_Aluno, Nota1Ano, Nota2Ano, Nota3Ano, CF,
                                      LNotas(0), LNotas(1), LNotas(2), LNotas(3), LNotas(4), LNotas(5), LNotas(6), LNotas(7), LNotas(8), LNotas(9), LNotas(10),
                                      LNotas(11),
                                      LColunasModulos_Nomes(0), LColunasModulos_Nomes(1), LColunasModulos_Nomes(2),
                                      LColunasModulos_Nomes(3), LColunasModulos_Nomes(4), LColunasModulos_Nomes(5),
                                      LColunasModulos_Nomes(6), LColunasModulos_Nomes(7), LColunasModulos_Nomes(8), LColunasModulos_Nomes(9),
                                      LColunasModulos_Nomes(10), LColunasModulos_Nomes(11)})

        Next

        DT.AcceptChanges()

        ' Sorted by student name as in the other mark sheets.
        Dim VA As DataView = DT.DefaultView
        VA.Sort = "Nome"

        Return VA.ToTable

    End Function

    Public Function DaDataClassificacaoFinalFCT(IDEscola As Integer, IDAluno As Integer, IDTurma As Integer) As String

        ' Returns a date text of one student's FCT mark. The third-year date is preferred, then
        ' the second-year date; otherwise the first-year date is returned, even when empty.
        Dim WebServiceTurma As New TurmaWebService
        Dim LIDAluno As New List(Of Integer)
        LIDAluno.Add(IDAluno)
        Dim RES As String = ""
        'retorna os alunos da turma actual
        Dim LAlunos As List(Of DTOAlunoParaAvaliacaoFCT) = WebServiceTurma.DaListaAlunosParaAvaliacaoFCT(IDTurma, IDEscola, LIDAluno, False)
        For Each DTOAlunoFCT In LAlunos
            ' When several items come back, each overwrites RES, so the last item decides. An
            ' empty list returns "".
            If Not (DTOAlunoFCT.Data_3Ano = "") Then
                RES = DTOAlunoFCT.Data_3Ano
            ElseIf Not (DTOAlunoFCT.Data_2Ano = "") Then
                RES = DTOAlunoFCT.Data_2Ano
            Else
                RES = DTOAlunoFCT.Data_1Ano
            End If
        Next

        Return RES

    End Function

    Public Function DaIDMatriculaFCT(ByVal IDAluno As Integer, IDTurma As Integer) As Integer

        ' Key of the student's FCT enrolment in a class, or 0 when there is none or it is null.
        ' With several matches, the first row returned wins.
        Dim DS As DataSet = DB.Select(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).From(MatriculaAlunoFCT.Schema).
                                Where(MatriculaAlunoFCT.Columns.Fk_Aluno).IsEqualTo(IDAluno).
                                And(MatriculaAlunoFCT.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet()

        If DS.Tables(0).Rows.Count = 0 Then
            Return 0
        Else
            If DS.Tables(0).Rows(0)(0) Is DBNull.Value Then
                Return 0
            Else
                Return DS.Tables(0).Rows(0)(0)
            End If
        End If

    End Function

    Public Function GetIDMatriculaFCTEstagio(IDMatriculaFCT As Integer, IDEmpresa As Integer, IDMonitor As Integer, IDOrientador As Integer) As Integer

        ' Key of the placement that matches the enrolment, company, monitor and teacher exactly,
        ' or 0. Any difference in one of the four keys counts as no match.
        Dim DS As DataSet = DB.Select(MatriculaAlunoFCTEstagio.Columns.Pk_MatriculaAlunoFCTEstagio).From(MatriculaAlunoFCTEstagio.Schema).
                                Where(MatriculaAlunoFCTEstagio.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(IDMatriculaFCT).
                                And(MatriculaAlunoFCTEstagio.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
                                And(MatriculaAlunoFCTEstagio.Columns.Fk_Monitor).IsEqualTo(IDMonitor).
                                And(MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador).IsEqualTo(IDOrientador).ExecuteDataSet()

        If DS.Tables(0).Rows.Count = 0 Then
            Return 0
        Else
            If DS.Tables(0).Rows(0)(0) Is DBNull.Value Then
                Return 0
            Else
                Return DS.Tables(0).Rows(0)(0)
            End If
        End If

    End Function

    Public Function GetIDAlunosFCTEstagio(LIDMatriculaFCT As List(Of Integer)) As List(Of Integer)

        ' Returns an empty list straight away, so the query never runs with an empty IN list.
        If LIDMatriculaFCT.Count = 0 Then Return (New List(Of Integer))

        ' The student key of each listed FCT enrolment. The distinct step below collapses repeats.
        Dim Ds As DataSet = DB.Select(MatriculaAlunoFCT.Fk_AlunoColumn.QualifiedName).From(MatriculaAlunoFCT.Schema).
                                Where(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).In(LIDMatriculaFCT).ExecuteDataSet()

        Return Ds.Tables(0).Distinct("Fk_Aluno").ToList

    End Function

    ''' <summary>
    ''' Returns the PAP schedule of a school, year and course, grouped by phase text into lists of
    ''' activity DTOs. The default schedule is created and saved first when none exists.
    ''' </summary>
    Public Function DaCronogramaPAP(IDEscola As Integer, AnoLectivo As Integer, FKCurso As Integer, UtilizadorLOG As String) As Dictionary(Of String, List(Of DTOCronogramaPAP))
        'RETORNO DO DICIONARIO
        'dos dados para os vários modelos com as várias fases 
        'Por cada fase lista de modelos
        Dim RES As New Dictionary(Of String, List(Of DTOCronogramaPAP))

        Dim DS As New DataSet

        'pesquisa e criação se não existir para o curso
        DS = DB.Select().From(CronogramaPAP.Schema).Where(CronogramaPAP.Columns.Fk_Escola).IsEqualTo(IDEscola).And(CronogramaPAP.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
                                                           And(CronogramaPAP.Columns.Fk_Curso).IsEqualTo(FKCurso).ExecuteDataSet()

        'se nao existir cria 
        If DS.Tables(0).Rows.Count = 0 Then
            'cria o cronograma para a escola e ano lectivo
            CriaCronogramaPAP(IDEscola, AnoLectivo, FKCurso, UtilizadorLOG)

            ' Read again after creating, so the new rows come back with their keys.
            DS = DB.Select().From(CronogramaPAP.Schema).Where(CronogramaPAP.Columns.Fk_Escola).IsEqualTo(IDEscola).And(CronogramaPAP.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
                                                           And(CronogramaPAP.Columns.Fk_Curso).IsEqualTo(FKCurso).ExecuteDataSet()
        End If

        'se existir retorna lista de actividades

        For Each rowFase As DataRow In DS.Tables(0).Rows

            ' Phases are keyed by their exact text. The dictionary gets them in the order they
            ' first appear in the rows.
            Dim VarFase As String = rowFase("Fase")
            ' Every row of a phase is collected on the phase's first appearance. Later rows of the
            ' same phase are skipped here.
            If Not (RES.ContainsKey(VarFase)) Then

                Dim LDTO As New List(Of DTOCronogramaPAP)

                ' The phase text is put into the filter between single quotes.
                For Each row As DataRow In DS.Tables(0).Select("Fase = '" & VarFase & "'")

                    Dim Data_Limite As String = "--"
                    ' A missing limit date is shown as "--". A set date is turned into text by the
                    ' implicit conversion.
                    If Not (row("DataLimite") Is DBNull.Value) Then
                        Data_Limite = row("DataLimite")
                    End If

                    ' A null course key becomes 0, while key, phase and activity are read
                    ' directly.
                    LDTO.Add(New DTOCronogramaPAP(row("PK_CronogramaPAP"), VarFase, row("Actividade"), Data_Limite, row.Try("FK_Curso", 0)))

                Next
                RES.Add(VarFase, LDTO)
            End If
        Next

        Return RES

    End Function

    ''' <summary>
    ''' Saves the default PAP schedule: four phases with 4, 2, 2 and 3 activities, 11 rows in all,
    ''' each with no limit date. The caller reads the rows back afterwards.
    ''' </summary>
    Private Sub CriaCronogramaPAP(IDEscola As Integer, AnoLectivo As Integer, FKCurso As Integer, UtilizadorLOG As String)

        'DICIONARIO DADOS 
        'Cada fase tem um numero de actividades
        'Por cada fase tem lista com as actividades
        Dim DICFaselistaActividades As New Dictionary(Of String, List(Of String))

        'ANTEPROJECTO
        Dim LActividades As New List(Of String)
        LActividades.Add("Apresentação do Anteprojecto")
        LActividades.Add("Divulgação do resultado da apreciação")
        LActividades.Add("Apresentação do Anteprojecto (reformulação)")
        LActividades.Add("Divulgação do resultado de nova apreciação")
        DICFaselistaActividades.Add("ANTEPROJECTO", LActividades)

        '1ª AVALIAÇÃO INTERMÉDIA
        LActividades = New List(Of String)
        LActividades.Add("Entrega do projecto")
        LActividades.Add("Divulgação de resultados")
        DICFaselistaActividades.Add("1ª AVALIAÇÃO INTERMÉDIA", LActividades)

        '2ª AVALIAÇÃO INTERMÉDIA
        LActividades = New List(Of String)
        LActividades.Add("Entrega do projecto")
        LActividades.Add("Divulgação de resultados")
        DICFaselistaActividades.Add("2ª AVALIAÇÃO INTERMÉDIA", LActividades)

        'avaliação final
        LActividades = New List(Of String)
        LActividades.Add("Entrega do projecto")
        LActividades.Add("Divulgação de resultados")
        LActividades.Add("Apresentação e defesa do projecto")
        DICFaselistaActividades.Add("AVALIAÇÃO FINAL", LActividades)

        ' One record per phase and activity. Rows are saved in the order the lists were filled.
        For Each VarFase As String In DICFaselistaActividades.Keys
            For I As Integer = 0 To DICFaselistaActividades(VarFase).Count - 1
                ' A record object built with key 0 is filled in and saved for each activity.
                Dim DAL_CronogramaPAP As New CronogramaPAP(0)
                DAL_CronogramaPAP.Fk_Escola = IDEscola
                DAL_CronogramaPAP.AnoLectivo = AnoLectivo
                DAL_CronogramaPAP.Fase = VarFase
                DAL_CronogramaPAP.Actividade = DICFaselistaActividades(VarFase)(I)
                ' The limit date is left without a value. AlteraDataCronogramaPAP sets it later.
                DAL_CronogramaPAP.DataLimiteHasValue = False
                DAL_CronogramaPAP.Fk_Curso = FKCurso
                DAL_CronogramaPAP.Save(UtilizadorLOG)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Sets or clears the limit date of one schedule row and saves it under the given user.
    ''' </summary>
    Public Sub AlteraDataCronogramaPAP(IDCronogramaPAP As Integer, [Data] As String, UtilizadorLOG As String)

        Dim DAL_CronogramaPAP As New CronogramaPAP(IDCronogramaPAP)

        ' An empty string clears the date. Any other text is parsed with CDateMinha, and its time
        ' part is dropped.
        If [Data] = "" Then
            DAL_CronogramaPAP.DataLimiteHasValue = False
        Else
            DAL_CronogramaPAP.DataLimite = UtilService.CDateMinha([Data]).Date
        End If

        DAL_CronogramaPAP.Save(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Loads the FCT dossier entries of one placement, newest first by date, including any attached
    ''' file bytes.
    ''' </summary>
    Public Function DaDossierAlunoFCT(IDMatriculaFCTEstagio As Integer) As List(Of DTODossierAlunoFCTPAP)

        Dim LDTO As New List(Of DTODossierAlunoFCTPAP)
        Dim Ds As DataSet

        ' Reads through DALIMAGENS.DB, not the main DB used elsewhere in this class.
        Ds = DALIMAGENS.DB.Select().From(DALIMAGENS.DossierFCT_AlunoProfissional.Schema).Where(DALIMAGENS.DossierFCT_AlunoProfissional.Columns.Fk_MatriculaAlunoFCTEstagio).IsEqualTo(IDMatriculaFCTEstagio).
                                                    OrderDesc(DALIMAGENS.DossierFCT_AlunoProfissional.Columns.Data).ExecuteDataSet()

        For Each row As DataRow In Ds.Tables(0).Rows

            Dim Byts() As Byte
            Byts = Nothing
            ' A null attachment gives Nothing instead of a byte array.
            If Not (row("FicheiroAnexo") Is DBNull.Value) Then
                Byts = row("FicheiroAnexo")
            End If

            ' The placement key passed in is reused for every DTO instead of being read from each
            ' row.
            LDTO.Add(New DTODossierAlunoFCTPAP(row("Pk_DossierFCTAlunoProfissional"),
                                               IDMatriculaFCTEstagio,
                                               row("Data"),
                                               row("Assunto"),
                                               row("NomeFicheiro"),
                                               Byts))
        Next

        Return LDTO

    End Function

    ''' <summary>
    ''' Saves one FCT dossier entry. The record is loaded by the DTO's key, then every field is
    ''' overwritten and saved.
    ''' </summary>
    Public Sub GravaRegistoDossierAlunoFCT(DTO As DTODossierAlunoFCTPAP, UtilizadorLOG As String)

        Dim DAL_DossierFCT As New DALIMAGENS.DossierFCT_AlunoProfissional(DTO.PK_DossierAluno)
        DAL_DossierFCT.Fk_MatriculaAlunoFCTEstagio = DTO.FK_MatriculaFCTPAP
        ' The entry date arrives as text and is parsed with CDateMinha.
        DAL_DossierFCT.Data = UtilService.CDateMinha(DTO.Data_Registo)
        DAL_DossierFCT.Assunto = DTO.Assunto_Registo
        DAL_DossierFCT.NomeFicheiro = DTO.Nome_Ficheiro
        DAL_DossierFCT.FicheiroAnexo = DTO.Ficheiro_Anexo
        DAL_DossierFCT.Save(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Writes a log entry and then deletes the FCT dossier entry with that key.
    ''' </summary>
    Public Sub ApagaRegistoDossierAlunoFCT(IDDossierAluno As Integer, EnderecoIP As String, UtilizadorLOG As String)

        Dim TextoLog As String = "Apagou registo PK:" & IDDossierAluno & ""
        Dim LOG As New LogService
        ' Logged before the delete, with the caller's IP and user.
        LOG.SaveLog("APAGOU DOSSIER ALUNO FCT", EnderecoIP, TextoLog, "", Nothing, UtilizadorLOG, IDDossierAluno)

        DALIMAGENS.DossierFCT_AlunoProfissional.Delete(IDDossierAluno)

    End Sub

    ''' <summary>
    ''' Same as DaDossierAlunoFCT, but for PAP dossier entries of a PAP enrolment, newest first.
    ''' </summary>
    Public Function DaDossierAlunoPAP(IDMatriculaPAP As Integer) As List(Of DTODossierAlunoFCTPAP)

        Dim LDTO As New List(Of DTODossierAlunoFCTPAP)
        Dim Ds As DataSet

        Ds = DALIMAGENS.DB.Select().From(DALIMAGENS.DossierPAP_AlunoProfissional.Schema).Where(DALIMAGENS.DossierPAP_AlunoProfissional.Columns.Fk_MatriculaAlunoPAP).IsEqualTo(IDMatriculaPAP).
                                                    OrderDesc(DALIMAGENS.DossierPAP_AlunoProfissional.Columns.Data).ExecuteDataSet()

        For Each row As DataRow In Ds.Tables(0).Rows

            Dim Byts() As Byte
            Byts = Nothing
            If Not (row("FicheiroAnexo") Is DBNull.Value) Then
                Byts = row("FicheiroAnexo")
            End If

            LDTO.Add(New DTODossierAlunoFCTPAP(row("Pk_DossierPAPAlunoProfissional"),
                                               IDMatriculaPAP,
                                               row("Data"),
                                               row("Assunto"),
                                               row("NomeFicheiro"),
                                               Byts))
        Next

        Return LDTO

    End Function

    ''' <summary>
    ''' Same as GravaRegistoDossierAlunoFCT, but for PAP entries. The DTO's FK_MatriculaFCTPAP is
    ''' stored as the PAP enrolment key.
    ''' </summary>
    Public Sub GravaRegistoDossierAlunoPAP(DTO As DTODossierAlunoFCTPAP, UtilizadorLOG As String)

        Dim DAL_DossierPAP As New DALIMAGENS.DossierPAP_AlunoProfissional(DTO.PK_DossierAluno)
        DAL_DossierPAP.Fk_MatriculaAlunoPAP = DTO.FK_MatriculaFCTPAP
        DAL_DossierPAP.Data = UtilService.CDateMinha(DTO.Data_Registo)
        DAL_DossierPAP.Assunto = DTO.Assunto_Registo
        DAL_DossierPAP.NomeFicheiro = DTO.Nome_Ficheiro
        DAL_DossierPAP.FicheiroAnexo = DTO.Ficheiro_Anexo
        DAL_DossierPAP.Save(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Deletes a PAP dossier entry. Unlike the FCT version, no log entry is written.
    ''' </summary>
    Public Sub ApagaRegistoDossierAlunoPAP(IDDossierAluno As Integer)

        DALIMAGENS.DossierPAP_AlunoProfissional.Delete(IDDossierAluno)

    End Sub

    ''' <summary>
    ''' True when the FCT enrolment has no teacher summaries of type FCT, meaning no FCT summary
    ''' holds a reference to it.
    ''' </summary>
    Public Function checkPodeApagarEstagioAlunoFCT(FKMatriculaAlunoFCT As Integer) As Boolean

        Dim DS As DataSet = DB.Select(SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno).From(SumarioOrientadorAluno.Schema).
                                Where(SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(FKMatriculaAlunoFCT).
                                And(SumarioOrientadorAluno.Columns.TipoSumario).IsEqualTo("FCT").ExecuteDataSet()

        If DS.Tables(0).Rows.Count = 0 Then
            Return True
        Else
            ' Only the first returned key is checked for null.
            If DS.Tables(0).Rows(0)(0) Is DBNull.Value Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' True when the placement has no attendance rows.
    ''' </summary>
    Public Function checkPodeApagarEstagioAluno(FKMatriculaAlunoEstagioFCT As Integer) As Boolean

        ' Loads the first attendance row whose placement key matches. IsNew is then true only when
        ' no such row exists.
        Dim AULA As New MatriculaAlunoAssiduidadeFCT(MatriculaAlunoAssiduidadeFCT.Columns.Fk_MatriculaAlunoFCTEstagio, FKMatriculaAlunoEstagioFCT)
        Return AULA.IsNew

    End Function


    ''' <summary>
    ''' Combines the FCT marks with the mean of the student's UFCD module marks, weighted by hours:
    ''' the FCT part by the given year hours, the UFCD part by the modules' scheduled hours. Returns
    ''' 0 when any module's kept mark is 0.
    ''' </summary>
    Public Function GetMediaFCT_Com_UFCDs(FKAluno As Integer, IDTurma As Integer, Horas1FCT As Decimal, Nota1FCT As Decimal, Horas2FCT As Decimal, Nota2FCT As Decimal, Horas3FCT As Decimal, Nota3FCT As Decimal) As Integer

        Dim OTurma As New Turma(IDTurma)
        Dim IDOfertaCurso As Integer = OTurma.NumeroOfertaCurso
        Dim UTIL As New UtilService

        ' Selects mark, scheduled hours, module distribution key and module key of each UFCD
        ' enrolment line of the student. Lines are matched across all classes that share the
        ' class's NumeroOfertaCurso.
        Dim SQL As String = "SELECT " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
        SQL &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.LinhaMatricula & " ON " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        ' Discipline 323 and nonzero scheduled hours are fixed filters, while the course number
        ' and student are bound as parameters.
        SQL &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumeroOfertaCurso) AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " = @FKAluno) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "
        SQL &= "AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " < 0) "
        ' Module lines in situation 5 are left out. A null situation counts as 0 and is kept.
        SQL &= "AND (ISNULL(" & LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & ",0) <> 5) "
        SQL &= "GROUP BY " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
        ' Highest marks come first, so for a given distribution the first row seen is its best
        ' mark.
        SQL &= "ORDER BY " & LinhaMatriculaModulo.NotaColumn.QualifiedName & " DESC "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("NumeroOfertaCurso", IDOfertaCurso),
                                        CoreSQL.Parameter("FKAluno", FKAluno))

        Dim VarHorasFCTComUFCDs As Decimal = 0D
        Dim VarsomaNotasUFCDs As Decimal = 0D

        Dim LDistMod As New List(Of Integer)
        Dim LModCurr As New Dictionary(Of Integer, Double)
        For Each row As DataRow In DT.Rows
            ' A null mark reads as 0.
            Dim VarNota As Decimal = row.Try(LinhaMatriculaModulo.Columns.Nota, 0D)
            Dim VarPKDistribModulo As Integer = row.Try(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, 0)

            ' A zero mark is dropped when its distribution was already seen, so a repeat without a
            ' mark does not overwrite or add to one that has a mark.
            If VarNota = 0 Then
                If LDistMod.Contains(VarPKDistribModulo) Then
                    Continue For
                End If
            End If

            LDistMod.Add(VarPKDistribModulo)
            Dim VarPKModCurr As Integer = row.Try(DistribuicaoModulo.Columns.Fk_ModuloCurricular, 0)
            ' One stored mark per curricular module. The first row creates the entry; a later row
            ' with a positive mark replaces it, even when that mark is lower.
            If LModCurr.ContainsKey(VarPKModCurr) = False Then
                LModCurr.Add(VarPKModCurr, VarNota)
            Else
                If VarNota > 0D Then
                    LModCurr(VarPKModCurr) = VarNota
                End If
            End If

            ' Hours are added for every row not skipped above. A module seen through two
            ' distributions adds both sets of hours.
            VarHorasFCTComUFCDs += row.Try(DistribuicaoModulo.Columns.CargaHoraria, 0D)
            ' VarsomaNotasUFCDs sums the marks. Further down it is replaced by their
            ' mean.
            VarsomaNotasUFCDs += VarNota
        Next

        'CALC COM UFCDS______________________________________________________________________
        Dim VarNumUFCDs As Integer
        Dim VarPercentagemHorasFCT As Integer
        Dim VarPercentagemHorasUFCD As Integer
        Dim VarTotalHorasFCTComUFCD As Decimal
        Dim VarMediaFCT As Decimal

        'Se nenhum modulo teve 0 ou negativo faz o calculo______________________________
        If (From elem As KeyValuePair(Of Integer, Double) In LModCurr Where elem.Value = 0).Count > 0 Then
            ' Any module whose kept mark is 0 makes the combined mark 0.
            Return (0)
        Else '###################################################################################

            '1 - Media de Notas das UFCD 
            VarNumUFCDs = LModCurr.Distinct.Count
            ' Total FCT hours over the three years. When this is 0, VarMediaFCT stays the plain
            ' weighted sum.
            VarTotalHorasFCTComUFCD = Horas1FCT + Horas2FCT + Horas3FCT
            ' Example: Nota1FCT 16 with 300 hours, and 0 hours for the other years, gives 4800,
            ' which divided by 300 is 16 before rounding.
            VarMediaFCT = ((Nota1FCT * Horas1FCT) + (Nota2FCT * Horas2FCT) + (Nota3FCT * Horas3FCT))
            If Not (VarTotalHorasFCTComUFCD = 0) Then
                VarMediaFCT = UtilService.Arredonda(VarMediaFCT / VarTotalHorasFCTComUFCD, 1)
            End If
            If VarNumUFCDs > 0 Then
                ' The UFCD mean uses one stored mark per module, rounded to 1 place.
                VarsomaNotasUFCDs = UtilService.Arredonda(CDec(LModCurr.Values.Sum) / VarNumUFCDs, 1)
            End If

            '2 - Percentagens 
            Dim VartotalHoras As Decimal = VarTotalHorasFCTComUFCD + VarHorasFCTComUFCDs
            ' Both shares stay 0 when there are no hours at all, and then the result is 0.
            VarPercentagemHorasFCT = 0
            VarPercentagemHorasUFCD = 0
            If Not (VartotalHoras = 0) Then
                ' Example: 100 UFCD hours and 300 FCT hours give 25 and 75. The shares are held as
                ' integers.
                VarPercentagemHorasUFCD = UtilService.Arredonda(VarHorasFCTComUFCDs * 100 / VartotalHoras, 0)
                VarPercentagemHorasFCT = UtilService.Arredonda(VarTotalHorasFCTComUFCD * 100 / VartotalHoras, 0)
            End If

            '3 - Calcular e arredondar componente FCT
            Dim VarNumComponenteFCT, VarNumComponenteUFCD As Decimal

            ' Example: 16 × 0.75 = 12 for the FCT part.
            VarNumComponenteFCT = UtilService.Arredonda(VarMediaFCT * (VarPercentagemHorasFCT / 100), 1)

            'Media das UFCDs x percentagem de horas das UFCDs
            VarNumComponenteUFCD = UtilService.Arredonda(VarsomaNotasUFCDs * (VarPercentagemHorasUFCD / 100), 1)

            ' Continuing the example, a UFCD mean of 12 × 0.25 = 3, and 12 + 3 rounds to 15.
            Return UtilService.Arredonda(VarNumComponenteFCT + VarNumComponenteUFCD, 0)
        End If

    End Function

    ''' <summary>
    ''' Same mark selection and zero rule as the hour-based overload, but the FCT marks are weighted
    ''' by the given weights, and the UFCD mean by PesoUFCDs. The total is divided by 100 and
    ''' rounded to a whole number.
    ''' </summary>
    Public Function GetMediaFCT_Com_UFCDs(FKAluno As Integer, IDTurma As Integer, Peso1FCT As Decimal, Nota1FCT As Decimal, Peso2FCT As Decimal, Nota2FCT As Decimal, Peso3FCT As Decimal, Nota3FCT As Decimal, PesoUFCDs As Decimal) As Integer

        Dim OTurma As New Turma(IDTurma)
        Dim IDOfertaCurso As Integer = OTurma.NumeroOfertaCurso
        Dim UTIL As New UtilService

        Dim SQL As String = "SELECT " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
        SQL &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.LinhaMatricula & " ON " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        SQL &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumeroOfertaCurso) AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " = @FKAluno) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "
        SQL &= "AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " < 0) "
        SQL &= "AND (ISNULL(" & LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & ",0) <> 5) "
        SQL &= "GROUP BY " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
        SQL &= "ORDER BY " & LinhaMatriculaModulo.NotaColumn.QualifiedName & " DESC "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("NumeroOfertaCurso", IDOfertaCurso),
                                        CoreSQL.Parameter("FKAluno", FKAluno))

        Dim VarsomaNotasUFCDs As Decimal = 0D

        Dim LDistMod As New List(Of Integer)
        Dim LModCurr As New Dictionary(Of Integer, Double)
        For Each row As DataRow In DT.Rows
            Dim VarNota As Decimal = row.Try(LinhaMatriculaModulo.Columns.Nota, 0D)
            Dim VarPKDistribModulo As Integer = row.Try(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, 0)

            If VarNota = 0 Then
                If LDistMod.Contains(VarPKDistribModulo) Then
                    Continue For
                End If
            End If

            LDistMod.Add(VarPKDistribModulo)
            Dim VarPKModCurr As Integer = row.Try(DistribuicaoModulo.Columns.Fk_ModuloCurricular, 0)
            If LModCurr.ContainsKey(VarPKModCurr) = False Then
                LModCurr.Add(VarPKModCurr, VarNota)
            Else
                If VarNota > 0D Then
                    LModCurr(VarPKModCurr) = VarNota
                End If
            End If

            VarsomaNotasUFCDs += VarNota
        Next

        'CALC COM UFCDS______________________________________________________________________
        Dim VarNumUFCDs As Integer
        Dim VarMediaFCT As Decimal

        'Se nenhum modulo teve 0 ou negativo faz o calculo______________________________
        If (From elem As KeyValuePair(Of Integer, Double) In LModCurr Where elem.Value = 0).Count > 0 Then
            Return (0)
        Else '###################################################################################

            '1 - Media de Notas das UFCD 
            VarNumUFCDs = LModCurr.Distinct.Count
            ' Example: Peso1FCT 70 with Nota1FCT 15, the other weights 0, PesoUFCDs 30 and a UFCD
            ' mean of 12 give (1050 + 360) / 100 = 14.1 before the final rounding.
            VarMediaFCT = ((Nota1FCT * Peso1FCT) + (Nota2FCT * Peso2FCT) + (Nota3FCT * Peso3FCT))
            If VarNumUFCDs > 0 Then
                VarsomaNotasUFCDs = UtilService.Arredonda(CDec(LModCurr.Values.Sum) / VarNumUFCDs, 1)
            End If


            '3 - Calcular e arredondar componente FCT
            Return UtilService.Arredonda((VarMediaFCT + (VarsomaNotasUFCDs * PesoUFCDs)) / 100, 0)

        End If

    End Function

    ''' <summary>
    ''' True when any class sharing this class's NumeroOfertaCurso has a UFCD module (CodigoInterno
    ''' &lt; 0) with nonzero hours in discipline 323.
    ''' </summary>
    Public Function CheckFCTComUFCDs(IDTurma As Integer) As Boolean

        Dim UTIL As New UtilService
        Dim OTurma As New Turma(IDTurma)
        Dim IDOfertaCurso As Integer = OTurma.NumeroOfertaCurso

        ' Fk_Ano is selected only to produce rows. Only the row count is used.
        Dim SQL As String = "SELECT " & Turma.Fk_AnoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        SQL &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumeroOfertaCurso) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "
        SQL &= "AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " < 0) "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("NumeroOfertaCurso", IDOfertaCurso))

        Return DT.Rows.Count > 0


    End Function

    ''' <summary>
    ''' Same test as CheckFCTComUFCDs, limited to the given class itself instead of every class with
    ''' the same course number.
    ''' </summary>
    Public Function CheckFCTComUFCDs_SoNaTurmaAtual(IDTurma As Integer) As Boolean

        Dim UTIL As New UtilService

        Dim SQL As String = "SELECT " & Turma.Fk_AnoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        SQL &= "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " = @idturma) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "
        SQL &= "AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " < 0) "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("idturma", IDTurma))

        Return DT.Rows.Count > 0


    End Function

    ''' <summary>
    ''' Retorno tupla das 3 anos
    ''' </summary>
    ''' <param name="IDTurma"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHorasFCT_UFCD(IDTurma As Integer) As Tuple(Of Double, Double, Double)

        ' Scheduled UFCD hours of discipline 323 per curricular year, across classes sharing the
        ' course number, as (year 1, year 2, year 3), each rounded to 2 places.
        Dim UTIL As New UtilService
        Dim OTurma As New Turma(IDTurma)
        Dim IDOfertaCurso As Integer = 0
        ' A class that does not exist leaves the course number at 0, and that 0 is the value bound
        ' in the query.
        If Not (OTurma.IsNew) Then
            IDOfertaCurso = OTurma.NumeroOfertaCurso
        End If

        Dim SQL As String = "SELECT SUM(" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ") AS Horas, " & Turma.Fk_AnoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
        SQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        SQL &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " =@NumeroOfertaCurso) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "
        SQL &= "AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " < 0) "
        ' Grouping by year gives one sum per year present.
        SQL &= "GROUP BY " & Turma.Fk_AnoColumn.QualifiedName & " "

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.Parameter("NumeroOfertaCurso", IDOfertaCurso))

        Dim VarHoras1Ano As Double = 0
        Dim VarHoras2Ano As Double = 0
        Dim VarHoras3Ano As Double = 0

        For Each row As DataRow In DT.Rows
            ' Only the three listed years are used; rows for other years are ignored, and missing
            ' years stay 0.
            Select Case row.Try("FK_Ano", 0)
                Case Ano._10ºAno
                    VarHoras1Ano += row.Try(Of Double)("Horas", 0)
                Case Ano._11ºAno
                    VarHoras2Ano += row.Try(Of Double)("Horas", 0)
                Case Ano._12ºAno
                    VarHoras3Ano += row.Try(Of Double)("Horas", 0)
            End Select
        Next

        Return Tuple.Create(UtilService.Arredonda(VarHoras1Ano, 2), UtilService.Arredonda(VarHoras2Ano, 2), UtilService.Arredonda(VarHoras3Ano, 2))


    End Function

    ''' <summary>
    ''' FUncao que retorna Lista de Alunos FCT com e sem avaliaçao, de uma determinada turma e do aluno que tem FCT dentro dessa turma
    ''' </summary>
    ''' <param name="LIDTurma">IDs das Turmas</param>
    ''' <returns>Lista de Pares ID-Nome</returns>
    ''' <remarks></remarks>
    Private Function GetListaAlunosFCT(LIDTurma As List(Of Integer)) As List(Of Tuple(Of Integer, String))

        ' Distinct students that have at least one placement in the listed classes, as (key, name)
        ' pairs read through Entidade.
        Dim LDTO As New List(Of Tuple(Of Integer, String))
        Dim Ds As New DataSet
        ' The inner join with placements leaves out FCT enrolments that have no placement row.
        Ds = DB.Select("DISTINCT " & MatriculaAlunoFCT.Columns.Fk_Aluno).From(MatriculaAlunoFCT.Schema).InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn,
                                            MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn).Where(MatriculaAlunoFCT.Columns.Fk_Turma).In(LIDTurma).ExecuteDataSet()


        For Each row As DataRow In Ds.Tables(0).Rows

            Dim ED As New Entidade
            ' Each student is loaded one by one, and the pair takes key and name from the loaded
            ' entity.
            ED.LoadAluno(row.Try("Fk_Aluno", 0))
            If ED Is Nothing Then
            Else
                LDTO.Add(Tuple.Create(ED.PK_Alunos, ED.Nome))
            End If

        Next
        Return LDTO

    End Function

    ''' <summary>
    ''' Saves a module mark with its date and the individual FCT hour settings. When a PS and
    ''' placement DTO is given, it saves that record too, linked to the same enrolment line.
    ''' </summary>
    Public Sub SaveNotaModuloFCT(IDLinhaMatriculaModulo As Integer, Nota As Double, DataNota As String, TemCargaHorariaIndividual As Boolean,
                                 CargaHorariaAlternativa As Double, ByRef dtoPS As DALDTOs.DTOFCTPraticaSimuladaEstagio, LogUtilizadorIP As String)

        Dim DALLinha As New LinhaMatriculaModulo(IDLinhaMatriculaModulo)

        ' A zero mark always clears the date, whatever date text was passed.
        If Nota = 0 Then
            DataNota = ""
        End If

        DALLinha.Nota = Nota

        ' An empty date leaves the date without a value. Any other text is parsed with CDateMinha.
        If DataNota = "" Then
            DALLinha.DataNotaHasValue = False
        Else
            DALLinha.DataNota = UtilService.CDateMinha(DataNota)
        End If

        DALLinha.TemCargaHorariaFCTIndividual = TemCargaHorariaIndividual
        DALLinha.ValorCargaHorariaFCTIndividual = CargaHorariaAlternativa
        DALLinha.Save(LogUtilizadorIP)

        ' The enrolment line is saved first, so its key can be used as the link for the PS and
        ' placement record. The DTO is passed on ByRef, so it receives that record's key.
        If dtoPS IsNot Nothing Then
            'Quando gravar a nota de estágio ou de PS actualizar os dados novos para as notas separadas de PS e Estágio
            SaveFctPraticaSimuladaEstagio(DALLinha.Pk_LinhaMatriculaModulo, dtoPS, LogUtilizadorIP)
        End If

    End Sub

    ''' <summary>
    ''' Saves simulated-practice and placement hours, marks and dates for one module enrolment line,
    ''' then writes the saved key back into the DTO.
    ''' </summary>
    Public Sub SaveFctPraticaSimuladaEstagio(FKLinhaMatriculaModulo As Integer, ByRef dtoPS As DALDTOs.DTOFCTPraticaSimuladaEstagio, UtilizadorLOG As String)

        ' The record is loaded by the DTO's key, then every field is overwritten.
        Dim DALPS As New FCTPraticaSimuladaEstagio(dtoPS._PKFctPraticaSimuladaEstagio)

        DALPS.Fk_LinhaMatriculaModulo = FKLinhaMatriculaModulo
        DALPS.HorasPS = dtoPS._HorasPraticaSimulada
        DALPS.NotaPS = dtoPS._NotaPraticaSimulada
        ' A date is stored only when its trimmed text is longer than 8 characters and reads as a
        ' date. Shorter or non-date text leaves the date empty.
        If Trim(dtoPS._DataNotaPraticaSimulada).Length > 8 AndAlso dtoPS._DataNotaPraticaSimulada.IsDate Then
            DALPS.DataNotaPS = UtilService.CDateMinha(dtoPS._DataNotaPraticaSimulada)
        Else
            DALPS.DataNotaPSHasValue = False
        End If
        DALPS.HorasEstagio = dtoPS._HorasEstagio
        DALPS.NotaEstagio = dtoPS._NotaEstagio
        ' Same rule for the placement mark date.
        If Trim(dtoPS._DataNotaEstagio).Length > 8 AndAlso dtoPS._DataNotaEstagio.IsDate Then
            DALPS.DataNotaEstagio = UtilService.CDateMinha(dtoPS._DataNotaEstagio)
        Else
            DALPS.DataNotaEstagioHasValue = False
        End If

        DALPS.Save(UtilizadorLOG)

        ' Writing the key back means a second save with the same DTO updates this record.
        dtoPS._PKFctPraticaSimuladaEstagio = DALPS.Pk_FCTPraticaSimuladaEstagio


    End Sub

    ''' <summary>
    ''' Reads the PS and placement records of several enrolment lines in one query and returns one
    ''' DTO per distinct key passed in. Keys without a record get a DTO with zeros and empty dates.
    ''' </summary>
    Public Function GetFctPraticaSimuladaEstagio(ListaFKLinhaMatriculaModulo As List(Of Integer)) As Dictionary(Of Integer, DALDTOs.DTOFCTPraticaSimuladaEstagio)

        Dim UTIL As New UtilService
        Dim DIC As New Dictionary(Of Integer, DALDTOs.DTOFCTPraticaSimuladaEstagio)

        ' Returns straight away for an empty list, so no query runs with an empty IN list.
        If ListaFKLinhaMatriculaModulo.Count = 0 Then Return DIC

        Dim SQL As String = "SELECT * "
        SQL &= "FROM " & Tables.FCTPraticaSimuladaEstagio & " "
        SQL &= "WHERE (" & FCTPraticaSimuladaEstagio.Fk_LinhaMatriculaModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaFKLinhaMatriculaModulo) & ")"

        Dim DT As DataTable = CoreSQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, CoreSQL.EmptyParam)

        For Each VarFKLinhaMatriculaModulo As Integer In ListaFKLinhaMatriculaModulo
            ' A key that appears twice in the list is handled only once, so Add never sees a
            ' duplicate.
            If DIC.ContainsKey(VarFKLinhaMatriculaModulo) Then Continue For

            ' Default DTO: key 0, hours and marks 0.0, dates "". This is what a key with no
            ' matching record gets.
            Dim DTO As New DALDTOs.DTOFCTPraticaSimuladaEstagio(0, 0.0, 0.0, "", 0.0, 0.0, "")

            ' Only the first matching row is used, because of the Exit For below.
            For Each row As DataRow In DT.Select("Fk_LinhaMatriculaModulo = " & VarFKLinhaMatriculaModulo & "")
                DTO._PKFctPraticaSimuladaEstagio = row.Try("PK_FCTPraticaSimuladaEstagio", 0)
                DTO._HorasPraticaSimulada = row.Try("HorasPS", 0.0)
                DTO._NotaPraticaSimulada = row.Try("NotaPS", 0.0)
                ' A null date leaves the "" default instead of writing a 1900-01-01 date.
                If Not (row("DataNotaPS") Is DBNull.Value) Then
                    DTO._DataNotaPraticaSimulada = row.Try("DataNotaPS", New Date(1900, 1, 1)).ToShortDateString
                End If
                DTO._HorasEstagio = row.Try("HorasEstagio", 0.0)
                DTO._NotaEstagio = row.Try("NotaEstagio", 0.0)
                If Not (row("DataNotaEstagio") Is DBNull.Value) Then
                    DTO._DataNotaEstagio = row.Try("DataNotaEstagio", New Date(1900, 1, 1)).ToShortDateString
                End If
                Exit For
            Next

            DIC.Add(VarFKLinhaMatriculaModulo, DTO)

        Next

        Return DIC

    End Function


End Class
End Namespace
