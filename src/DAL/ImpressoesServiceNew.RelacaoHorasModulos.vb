' Builds a per-student table of lesson times and hours for a class, covering the school years of
' its course, with one T/H column pair per entry of ListaDisciplinas. Enrolments, lesson summaries
' and absences for all linked classes are loaded in bulk first. Then, for each shown student and
' each discipline, the code counts the qualifying summaries between the student's entry date and
' DataFim and subtracts that student's absences, optionally giving back recovered absences. Hours
' come either from the summaries' start and end times or from the count times a per-year factor,
' and FCT hours are added through FCTService. The result is sorted by full name.
Imports System.Web
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports SubSonic
Imports BriteRix.DALDTOs
Imports ServiceStack.Text


Namespace DAL


    Partial Public Class ImpressoesServiceNew


#Region "Mapas"

        ''' <summary>
        ''' Despite the Faltas names, each T column ends up as the qualifying summaries minus the
        ''' absences, and each H column as the matching hours. ListaDisciplinas and ListaOfertaCurr
        ''' must be parallel lists whose entries start with an integer id before any '#'.
        ''' ValorFormulaParaMinutosTempoLectivo is keyed by school year.
        ''' </summary>
        Public Function ImprimirRelacaoHorasDisciplinaModuloAlunos_V2(IDTurma As Integer, DataInicio As Date, DataFim As Date, ListaDisciplinas As List(Of String), ListaOfertaCurr As List(Of String),
                                ByVal ValorFormulaParaMinutosTempoLectivo As Dictionary(Of Integer, Double), IncluirFaltasRecuperadas As Boolean, IncluirSumariosNormaisFCT As Boolean,
                                SumariosPorHoraInicioFim As Boolean, FaltasRecuperadasPelaDataSumario As Boolean) As DataTable
            Dim oFCTService As New FCTService
            Dim oMatSvc As New MatriculaServiceNew
            Dim oMatriculaService As New MatriculaService
            Dim oTurmaService As New TurmaService
            Dim oUtilService As New UtilService
            Dim oModuloService As New ModuloService

            Dim oFaltasService As New FaltasService
            Dim DT As New DataTable
            ' These accumulators are shared by the loops below and reset per student, discipline
            ' or year, so nothing carries over from one output row to the next.
            Dim NumFaltas As Integer = 0
            Dim HorasFaltas As Double = 0
            Dim TotalUCAluno As Double = 0
            Dim TotalUC As Double = 0
            ' Both situation ids are looked up once by code and compared in the Select Case below,
            ' next to the literal situation ids.
            Dim SitMatDesistido = oMatriculaService.DaIDSituacaoMatricula(2, "F")
            Dim SitMatAbandono = oMatriculaService.DaIDSituacaoMatricula(2, "AB")
            ' Truncating both bounds to midnight makes the later comparisons with .Date values
            ' include summaries and absences that fall on the first and last days.
            DataInicio = DataInicio.Date
            DataFim = DataFim.Date
            ' Column order matters because DT.Rows.Add below passes values by position: Nome, then
            ' T1,H1,T2,H2 up to T30,H30 interleaved, then the totals and identifiers.
            DT.Columns.Add("Nome", GetType(String))
            For i As Integer = 1 To 30
                DT.Columns.Add("T" & i, GetType(Integer))
                DT.Columns.Add("H" & i, GetType(Double))
            Next
            DT.Columns.Add("TotalT", GetType(Double))
            DT.Columns.Add("TotalH", GetType(Double))
            DT.Columns.Add("NProcesso", GetType(Integer))
            DT.Columns.Add("IDMatricula", GetType(Integer))
            DT.Columns.Add("NomeCompleto", GetType(String))
            DT.AcceptChanges()
            Dim oTurma = New Turma(IDTurma)
            Dim AnoLectivoInicial As Integer = 0, AnoLectivoFinal As Integer = 0
            ' At least three ids are needed, because indexes 0 and 2 are read below; index 0 gives
            ' the first school year of the year loop.
            Dim ListaTurmasCurso = oTurmaService.DaLista3TurmasCurso(IDTurma, 1)
            ' Builds an IN list such as (-1, 10, 11, 12). The string is reused in both raw SQL
            ' queries and in the FCT service call.
            Dim ListaTurmas = "(-1"
            For con = 0 To ListaTurmasCurso.Count - 1
                ListaTurmas &= ", " & ListaTurmasCurso(con)
            Next
            ListaTurmas &= ")"
            Dim TurmaInicial As New Turma(ListaTurmasCurso(0))
            AnoLectivoInicial = TurmaInicial.AnoLectivo
            Dim TurmaFinal As New Turma(ListaTurmasCurso(2))
            ' When the third class id does not load a saved record, the year range ends at the
            ' report class's own year.
            AnoLectivoFinal = If(TurmaFinal.IsNew, oTurma.AnoLectivo, TurmaFinal.AnoLectivo)

            ' Distinct combinations of student, enrolment, enrolment line, shift offer, discipline
            ' and school year across all classes of the course. The student loop filters this
            ' table in memory instead of querying again.
            Dim DS = DB.Select(New SubSonic.Aggregate(Matricula.Fk_AlunoColumn, "IDALuno", SubSonic.AggregateFunction.GroupBy),
                               New SubSonic.Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", SubSonic.AggregateFunction.GroupBy),
                               New SubSonic.Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", SubSonic.AggregateFunction.GroupBy),
                               New SubSonic.Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", SubSonic.AggregateFunction.GroupBy),
                               New SubSonic.Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", SubSonic.AggregateFunction.GroupBy),
                               New SubSonic.Aggregate(Turma.AnoLectivoColumn, Turma.Columns.AnoLectivo, SubSonic.AggregateFunction.GroupBy)).
                From(Matricula.Schema).
                InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn).
                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
                Where(Turma.Columns.Pk_Turma).In(ListaTurmasCurso).ExecuteDataSet()

            ' Only students with enrolment lines in an offer of IDTurma itself become report rows.
            ' DataMatricula from this query sets each student's entry date.
            Dim DSAlunos = DB.Select(New SubSonic.Aggregate(Matricula.Fk_AlunoColumn, "IDALuno", SubSonic.AggregateFunction.GroupBy),
                                     New SubSonic.Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", SubSonic.AggregateFunction.GroupBy),
                                     New SubSonic.Aggregate(Matricula.DataInicioContratoColumn, "DataInicioContrato", SubSonic.AggregateFunction.GroupBy),
                                     New SubSonic.Aggregate(Matricula.DataMatriculaColumn, "DataMatricula", SubSonic.AggregateFunction.GroupBy),
                                     New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, SubSonic.AggregateFunction.GroupBy)).
                    From(Matricula.Schema).
                    InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn).
                    InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                    InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                    Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).
                    ExecuteDataSet()

            ' Adding -1 keeps the IN clause of the next query from being empty when no enrolments
            ' were found.
            Dim ListaMatriculas As List(Of Integer) = DataTables.Distinct(DS.Tables(0), "IDMatricula").ToList
            If ListaMatriculas.Count = 0 Then
                ListaMatriculas.Add(-1)
            End If
            ' Enrolment lines with their situation and situation date. They are later matched by
            ' enrolment and curricular offer to decide the cut-off dates.
            Dim DSLinhasMatricula = DB.Select(LinhaMatricula.Columns.Fk_Matricula, OfertaTurno.Columns.Fk_OfertaCurricular, LinhaMatricula.Columns.Pk_LinhaMatricula, OfertaTurno.Columns.Pk_OfertaTurno,
                      LinhaMatricula.Columns.DataSituacao, LinhaMatricula.Columns.Fk_SituacaoMatricula).
                From(LinhaMatricula.Schema).
                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                Where(LinhaMatricula.Columns.Fk_Matricula).In(ListaMatriculas).ExecuteDataSet()

            Dim sqlSum As String
            ' Summaries of the linked classes, joined to their school year. The left joins bring
            ' in the module code, so summaries without a module still come back.
            sqlSum = DB.Select(Turma.AnoLectivoColumn.QualifiedName, ProfessorSumario.Fk_DisciplinaColumn.QualifiedName, ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName,
                                ProfessorSumario.DataSumarioColumn.QualifiedName, ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName,
                                ModuloCurricular.CodigoInternoColumn.QualifiedName, ProfessorSumario.HoraInicioColumn.QualifiedName, ProfessorSumario.HoraFimColumn.QualifiedName,
                                      ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName).
                From(ProfessorSumario.Schema).
                InnerJoin(Turma.Pk_TurmaColumn, ProfessorSumario.Fk_TurmaColumn).
                LeftOuterJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).
                LeftOuterJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                BuildSqlStatement()

            sqlSum &= "Where(" & ProfessorSumario.Columns.Fk_Turma & " IN " & ListaTurmas & ")  "
            ' ISNULL treats a missing flag as 0, so only summaries explicitly flagged as
            ' unnumbered are dropped.
            sqlSum &= "AND (ISNULL(" & ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName & ", 0) = 0) "

            Dim dtSumarios As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlSum, SQL.EmptyParam)
            Dim ListaSumsNormaisFCT As New List(Of Integer)
            ' When normal FCT summaries are excluded, rows with FK_Disciplina 323 and a
            ' CodigoInterno of zero or more are removed. Their ids are kept so that the absences
            ' linked to them can be removed as well.
            If IncluirSumariosNormaisFCT = False Then
                Dim SumsParaRemover As New List(Of DataRow)
                For Each oSum In dtSumarios.Select("FK_Disciplina = 323")
                    If oSum.Try("CodigoInterno", 0) >= 0 Then
                        ListaSumsNormaisFCT.Add(oSum.Try("Pk_ProfessorSumario", 0))
                        SumsParaRemover.Add(oSum)
                    End If
                Next
                If SumsParaRemover.Count > 0 Then
                    For Each oSum In SumsParaRemover
                        dtSumarios.Rows.Remove(oSum)
                    Next
                End If
            End If

            ' Module data for every distribution module still present in dtSumarios is fetched
            ' once. It is then passed to each checkDataSumarioValidaNFModulo call, and a False
            ' result from that call skips the summary.
            Dim listaAlunosModulos As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date))) = oModuloService.GetListaAlunosComModulos_EF_NF(DataTables.Distinct(dtSumarios, "Fk_DistribuicaoModulo").ToList)

            Dim sqlFaltas As String
            sqlFaltas = DB.Select(LinhaMatriculaFaltum.Columns.DataFalta, LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula, Turma.AnoLectivoColumn.QualifiedName, TempoTipoFaltum.Columns.HoraInicio,
                                      TempoTipoFaltum.Columns.HoraTermo, TempoTipoFaltum.Columns.Fk_ProfessorSumario).
                    From(LinhaMatriculaFaltum.Schema).
                    InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                    InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                    InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                    InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                    InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
                    BuildSqlStatement()

            ' Absences are limited to fault types 1, 3 and 4 and to DataInicio..DataFim. The
            ' student's entry date is not applied to absences; only the situation cut-off in the
            ' loop is.
            sqlFaltas &= "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " IN " & ListaTurmas & ") AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4) ) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicio.Date, DataFim.Date) & ") "

            Dim dtFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlFaltas, SQL.EmptyParam)

            ' Absences tied to the removed summaries are dropped, so they are not subtracted from
            ' summaries that no longer count.
            If IncluirSumariosNormaisFCT = False AndAlso ListaSumsNormaisFCT.Count > 0 Then
                Dim FaltasParaRemover As New List(Of DataRow)
                For Each oLM As DataRow In dtFaltas.Rows
                    Dim PkSum = oLM.Try("Fk_ProfessorSumario", 0)
                    If PkSum > 0 AndAlso ListaSumsNormaisFCT.Contains(PkSum) Then
                        FaltasParaRemover.Add(oLM)
                    End If
                Next

                If FaltasParaRemover.Count > 0 Then
                    For Each oLM In FaltasParaRemover
                        dtFaltas.Rows.Remove(oLM)
                    Next
                End If
            End If

            Dim listaMedCorrRec As New List(Of DTOMedidasCorretivasRecuperacao)
            Dim listaFaltasRecupSumariosFaltasPorMatric As New Dictionary(Of Integer, List(Of DTOMedidasCorretRecupSumariosFaltas))

            ' Only one recovery source is loaded: per-enrolment summary records when
            ' FaltasRecuperadasPelaDataSumario is set, or corrective measures otherwise. The other
            ' source stays empty.
            If IncluirFaltasRecuperadas Then
                If FaltasRecuperadasPelaDataSumario Then
                    listaFaltasRecupSumariosFaltasPorMatric = New EstatutoAlunoService().GetFaltasSumariosRecuperou_ParaImpressao(DataTables.Distinct(DS.Tables(0), "IDMatricula").ToList)
                Else
                    listaMedCorrRec = New EstatutoAlunoService().GetMedidasCorretivasRecuperacao(DataTables.Distinct(DS.Tables(0), "IDMatricula").ToList, SumariosPorHoraInicioFim)
                End If
            End If

            ' Each DSAlunos row is one enrolment, so a student with two enrolments in the class
            ' gets two report rows.
            For Each oRowAluno As DataRow In DSAlunos.Tables(0).Rows
                Dim IDMatricula As Integer = oRowAluno.Try("IDMatricula", 0)
                Dim ListaValoresLinhaAluno As New List(Of Double)
                ' Por cada aluno... todas as disciplinas
                If oMatSvc.CheckMostraAlunoParaImpressoes(Nothing, IDMatricula) = False Then
                    Continue For
                End If

                ' The student entity supplies the short name, the full name and the process number
                ' for the output row.
                Dim oEntAluno As New Entidade : oEntAluno.LoadAluno(CInt(oRowAluno("IDAluno")))
                TotalUCAluno = 0
                TotalUC = 0
                ' ucAlunoNF keeps the per-year factor last set in any discipline of this student.
                ' The FCT block uses it to turn FCT hours into a count.
                Dim ucAlunoNF As Double = 0
                Dim totalUCFCT As Double = 0
                Dim totalFaltasFCT As Integer = 0

                ' ListaOfertaCurr is read with the same index as ListaDisciplinas, so it must be
                ' at least as long and in the same order. Converting the text before '#' to
                ' Integer throws if it is not numeric.
                For Disciplina = 0 To ListaDisciplinas.Count - 1
                    Dim ListaLinhasIds As String = "(0"
                    Dim ListaLinhasLM As String = "(-1"
                    Dim ValoresDisciplinaSplit() As String = Split(ListaDisciplinas(Disciplina), "#")
                    Dim IDDisciplina As Integer = ValoresDisciplinaSplit(0)
                    Dim ListaMatsPorAno As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
                    Dim ListaLinhas As List(Of Integer) = New List(Of Integer)
                    ' Gathers this student's shift offers and enrolment lines for the discipline
                    ' across all course years, as IN lists for DataTable.Select; the seeds 0 and
                    ' -1 keep those lists valid when nothing matches. ListaMatsPorAno maps each
                    ' school year to that year's enrolment, and the last row wins.
                    For Each oRowMat In DS.Tables(0).Select("IDAluno = " & CInt(oRowAluno("IDAluno")) & " AND IDDisciplina = " & IDDisciplina & "")
                        ListaLinhasIds &= ", " & oRowMat("IDOfertaTurno")
                        ListaLinhasLM &= ", " & oRowMat("IDLinhaMatricula")
                        ListaMatsPorAno(oRowMat.Try(Turma.Columns.AnoLectivo, 0)) = oRowMat.Try("IDMatricula", 0)
                        ListaLinhas.Add(oRowMat.Try("IDLinhaMatricula", 0))
                    Next
                    ListaLinhasIds &= ")"
                    ListaLinhasLM &= ")"
                    ' The entry date is the later of DataMatricula and DataInicio. For example, an
                    ' enrolment on day 20 of a period that starts on day 1 gives day 20, while an
                    ' enrolment before the period starts gives DataInicio.
                    Dim DataEntradaNaTurma As Date = DataInicio.Date
                    If oRowAluno("DataMatricula") IsNot DBNull.Value Then
                        DataEntradaNaTurma = UtilService.CDateMinha(oRowAluno("DataMatricula"))
                        If DataEntradaNaTurma < DataInicio.Date Then
                            DataEntradaNaTurma = DataInicio.Date
                        End If
                    End If

                    Dim ValoresOfertaSplit() As String = Split(ListaOfertaCurr(Disciplina), "#")
                    Dim IDOfertaCurricular As Integer = ValoresOfertaSplit(0)

                    NumFaltas = 0 : HorasFaltas = 0
                    Dim TempoFaltas As TimeSpan = Nothing, TempoHorasFaltas As TimeSpan = Nothing
                    Dim analisaSumPorTurma As Boolean = True
                    Dim possuiDataSituacaoAbandono As Boolean = False
                    Dim abandonouAntesInicioPeriodo As Boolean = False
                    Dim DataSituacaoAbandono As Date
                    Dim DataSituacaoFinalPeriodoUltimaTurma As Date
                    Dim NumFaltasEmSig As Integer = 0

                    ' Only the first line matching this enrolment and curricular offer decides the
                    ' situation.
                    Dim ListaLinhasMat As DataRow() = DSLinhasMatricula.Tables(0).Select("Fk_Matricula = " & IDMatricula & " AND Fk_OfertaCurricular = " & IDOfertaCurricular & " ")
                    If ListaLinhasMat.Count > 0 Then
                        ' A situation in the first case that has a date triggers a recount up to
                        ' the day before that date. Situation 5 with a date later than the entry
                        ' date caps summaries and absences at that date. Situation 5 otherwise, or
                        ' without a date, skips the year analysis and leaves the discipline at
                        ' zero before the FCT step.
                        Select Case ListaLinhasMat(0).Try("Fk_SituacaoMatricula", 0)
                            Case 2, 3, 4, 6, SitMatDesistido, SitMatAbandono
                                If ListaLinhasMat(0)("DataSituacao") IsNot DBNull.Value Then
                                    possuiDataSituacaoAbandono = True
                                    DataSituacaoAbandono = ListaLinhasMat(0).Try(Of Date)("DataSituacao", New Date(1900, 1, 1)).Date
                                End If
                            Case 5
                                If (ListaLinhasMat(0)("DataSituacao") IsNot DBNull.Value) Then
                                    DataSituacaoFinalPeriodoUltimaTurma = ListaLinhasMat(0).Try(Of Date)("DataSituacao", New Date(1900, 1, 1)).Date
                                    If DataEntradaNaTurma < DataSituacaoFinalPeriodoUltimaTurma Then
                                        abandonouAntesInicioPeriodo = True
                                    Else
                                        analisaSumPorTurma = False
                                    End If
                                Else
                                    analisaSumPorTurma = False
                                End If
                            Case Else
                        End Select
                    End If

                    ' Skipped disciplines and discipline id 0 keep the zero values set above.
                    If analisaSumPorTurma = True And IDDisciplina <> 0 Then
                        ' Years after the report class's year are skipped, so the range never goes
                        ' past IDTurma.
                        For AnoLectivo As Integer = AnoLectivoInicial To AnoLectivoFinal

                            If AnoLectivo > oTurma.AnoLectivo Then
                                Continue For
                            End If

                            ' idMatCurAntigo is 0 when no enrolment was collected for that year.
                            Dim idMatCurAntigo As Integer = ListaMatsPorAno.Try(AnoLectivo, 0)
                            ' With FCT excluded from the normal path, FCT years are skipped
                            ' entirely, so the discipline's values come only from the FCT block
                            ' after this loop.
                            If IDDisciplina = BriteRix.Disciplina.FCT AndAlso Not IncluirSumariosNormaisFCT Then Continue For
                            'horas
                            Dim ListaMedsCorrRecupSumFaltasAluno As List(Of DTOMedidasCorretRecupSumariosFaltas) = New List(Of DTOMedidasCorretRecupSumariosFaltas)
                            ' Keeps the recovered-summary entries of that year's enrolment whose
                            ' PK_MedidaCorretSumarioFaltas is among this discipline's enrolment
                            ' line ids.
                            If listaFaltasRecupSumariosFaltasPorMatric.ContainsKey(idMatCurAntigo) AndAlso ListaLinhas.Count > 0 Then
                                Dim listaFaltasTodosAnos As List(Of DTOMedidasCorretRecupSumariosFaltas) = listaFaltasRecupSumariosFaltasPorMatric(idMatCurAntigo)
                                ListaMedsCorrRecupSumFaltasAluno = listaFaltasTodosAnos.Where(Function(c) ListaLinhas.Contains(c.PK_MedidaCorretSumarioFaltas)).ToList
                            End If
                            ' Counts restart for each year. HorasFaltas is assigned from them at
                            ' the end of each year iteration.
                            NumFaltas = 0 : TempoFaltas = Nothing : TempoHorasFaltas = Nothing

                            ' Summaries for that year and discipline given in any of the student's
                            ' shift offers.
                            Dim ListadeSumarios() As DataRow = dtSumarios.Select("AnoLectivo = " & AnoLectivo & " AND Fk_Disciplina = " & IDDisciplina & " AND FK_OfertaTurno IN " & ListaLinhasIds & "")
                            For Each oRow In ListadeSumarios
                                Dim dataSumario As Date = oRow.Try(Of Date)("DataSumario", New Date(1900, 1, 1)).Date

                                ' With the situation 5 cap, a summary counts only if it is on or
                                ' after the entry date, on or before both the situation date and
                                ' DataFim, and passes the module check. Each counted summary adds
                                ' its end-minus-start duration.
                                If abandonouAntesInicioPeriodo Then
                                    If dataSumario > DataSituacaoFinalPeriodoUltimaTurma.Date Then
                                        Continue For
                                    End If

                                    If dataSumario > DataFim.Date Then
                                        Continue For
                                    End If

                                    If dataSumario.Date < DataEntradaNaTurma.Date Then
                                        Continue For
                                    End If
                                    If oFaltasService.checkDataSumarioValidaNFModulo(idMatCurAntigo, oRow.Try("Fk_DistribuicaoModulo", 0), dataSumario, listaAlunosModulos) = False Then Continue For
                                    NumFaltas += 1
                                    TempoFaltas += UtilService.CalculaDiferencaEntreHoras(oRow.Try(Of String)(ProfessorSumario.Columns.HoraInicio, "00:00"), oRow.Try(Of String)(ProfessorSumario.Columns.HoraFim, "00:00"))
                                Else
                                    ' Without the cap, the window is the entry date to DataFim,
                                    ' both days included.
                                    If (dataSumario.Date >= DataEntradaNaTurma.Date) And (dataSumario.Date <= DataFim.Date) Then
                                        If oFaltasService.checkDataSumarioValidaNFModulo(idMatCurAntigo, oRow.Try("Fk_DistribuicaoModulo", 0), dataSumario, listaAlunosModulos) = False Then Continue For
                                        NumFaltas += 1
                                        TempoFaltas += UtilService.CalculaDiferencaEntreHoras(oRow.Try(Of String)(ProfessorSumario.Columns.HoraInicio, "00:00"), oRow.Try(Of String)(ProfessorSumario.Columns.HoraFim, "00:00"))
                                    End If

                                End If
                            Next

                            ' A leaving situation replaces the count just made, and summaries are
                            ' recounted up to DataLimiteAbandono. For example, a situation date on
                            ' day 10 inside the period gives a limit of day 9, while a situation
                            ' date after DataFim gives DataFim itself.
                            If possuiDataSituacaoAbandono Then
                                Dim DataLimiteAbandono As Date
                                If DataSituacaoAbandono > DataFim Then
                                    DataLimiteAbandono = DataFim
                                Else
                                    DataLimiteAbandono = DataSituacaoAbandono.AddDays(-1).Date
                                End If

                                NumFaltas = 0 : TempoFaltas = Nothing
                                Dim ListaSumariosAteAbandono() As DataRow = dtSumarios.Select("AnoLectivo = " & AnoLectivo & " AND Fk_Disciplina = " & IDDisciplina & " AND FK_OfertaTurno IN " & ListaLinhasIds & "")
                                For Each oRowAb In ListaSumariosAteAbandono
                                    Dim dataSumarioAb As Date = oRowAb.Try(Of Date)("DataSumario", New Date(1900, 1, 1)).Date
                                    If (dataSumarioAb >= DataEntradaNaTurma.Date) And (dataSumarioAb <= DataLimiteAbandono.Date) Then
                                        If oFaltasService.checkDataSumarioValidaNFModulo(idMatCurAntigo, oRowAb.Try("Fk_DistribuicaoModulo", 0), dataSumarioAb, listaAlunosModulos) = False Then Continue For
                                        NumFaltas += 1
                                        TempoFaltas += UtilService.CalculaDiferencaEntreHoras(oRowAb.Try(Of String)(ProfessorSumario.Columns.HoraInicio, "00:00"), oRowAb.Try(Of String)(ProfessorSumario.Columns.HoraFim, "00:00"))
                                    End If
                                Next

                                ' In this case absences come from FaltasService, not from
                                ' dtFaltas. A count of -1 zeroes the year. Otherwise, absences
                                ' recovered up to the limit are taken off the absences first, and
                                ' the rest is taken off the summaries.
                                Dim LinhaMatTuplo As Tuple(Of Integer, TimeSpan) = oFaltasService.DaTotalTemposEHorasFaltasAlunoAM_EF_TR_MT(idMatCurAntigo, DataEntradaNaTurma, DataFim, DataSituacaoAbandono, IDDisciplina, IDTurma,
                                                                                                                                listaAlunosModulos, IncluirSumariosNormaisFCT, SitMatAbandono)

                                NumFaltasEmSig = LinhaMatTuplo.Item1 : TempoHorasFaltas = LinhaMatTuplo.Item2
                                If NumFaltasEmSig = -1 Then
                                    NumFaltas = 0 : TempoFaltas = Nothing
                                Else

                                    'Remover Faltas Recuperadas
                                    If IncluirFaltasRecuperadas Then
                                        Dim numFaltasRecup As Integer = 0, tempoFaltasRecup As TimeSpan = Nothing

                                        If IDDisciplina = BriteRix.Disciplina.FCT AndAlso Not IncluirSumariosNormaisFCT Then
                                        Else
                                            If FaltasRecuperadasPelaDataSumario Then
                                                For Each oFaltaRec As DTOMedidasCorretRecupSumariosFaltas In ListaMedsCorrRecupSumFaltasAluno.Where(Function(c) c._DataSumarioDate.Date <= DataLimiteAbandono)
                                                    numFaltasRecup += 1
                                                    tempoFaltasRecup += UtilService.CalculaDiferencaEntreHoras(oFaltaRec._DataInicioSumario, oFaltaRec._DataFimSumario)
                                                Next
                                            Else
                                                For Each oFaltaRec As DTOMedidasCorretivasRecuperacao In listaMedCorrRec.Where(Function(c) c.Fk_Matricula = idMatCurAntigo AndAlso UtilService.CDateMinha(c.Data_Medida).Date <= DataLimiteAbandono)
                                                    numFaltasRecup += (oFaltaRec.RecupFaltas_Injust + oFaltaRec.RecupFaltas_Justificadas)
                                                    tempoFaltasRecup += (oFaltaRec.RecupFaltas_InjustHoras + oFaltaRec.RecupFaltas_JustificadasHoras)
                                                Next
                                            End If
                                        End If

                                        NumFaltasEmSig -= numFaltasRecup
                                        TempoHorasFaltas -= tempoFaltasRecup
                                    End If

                                    ' Example: 40 summaries and 6 absences, of which 2 were
                                    ' recovered, give 40 - (6 - 2) = 36.
                                    NumFaltas -= NumFaltasEmSig
                                    TempoFaltas -= TempoHorasFaltas
                                End If

                            Else 'faltas por justif  ou n justificadas

                                ' Absences here come from the preloaded dtFaltas rows for the
                                ' student's enrolment lines in that year. With the situation 5
                                ' cap, absences after the situation date are ignored.
                                Dim numFaltAluno As Integer = 0

                                Dim listaFaltas() As DataRow = dtFaltas.Select("Fk_LinhaMatricula IN " & ListaLinhasLM & " AND AnoLectivo = " & AnoLectivo & "")
                                For Each dtRowFalta In listaFaltas
                                    Dim dataFalta As Date = dtRowFalta.Try(Of Date)("DataFalta", New Date(1900, 1, 1)).Date
                                    If abandonouAntesInicioPeriodo Then
                                        If dataFalta > DataSituacaoFinalPeriodoUltimaTurma.Date Then
                                            Continue For
                                        End If
                                    End If
                                    numFaltAluno += 1
                                    TempoHorasFaltas += UtilService.CalculaDiferencaEntreHoras(dtRowFalta.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dtRowFalta.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                                Next

                                ' Recovered absences are counted either by summary date within
                                ' DataInicio..DataFim, or from every corrective measure of that
                                ' year's enrolment with no date filter.
                                If IncluirFaltasRecuperadas Then
                                    Dim numFaltasRecup As Integer = 0, tempoFaltasRecup As TimeSpan = Nothing
                                    If IDDisciplina = BriteRix.Disciplina.FCT AndAlso Not IncluirSumariosNormaisFCT Then
                                    Else
                                        If FaltasRecuperadasPelaDataSumario Then
                                            For Each oFaltaRec As DTOMedidasCorretRecupSumariosFaltas In ListaMedsCorrRecupSumFaltasAluno.Where(Function(c) c._DataSumarioDate.Date >= DataInicio AndAlso c._DataSumarioDate.Date <= DataFim)
                                                numFaltasRecup += 1
                                                tempoFaltasRecup += UtilService.CalculaDiferencaEntreHoras(oFaltaRec._DataInicioSumario, oFaltaRec._DataFimSumario)
                                            Next
                                        Else
                                            For Each oFaltaRec As DTOMedidasCorretivasRecuperacao In listaMedCorrRec.Where(Function(c) c.Fk_Matricula = idMatCurAntigo)
                                                numFaltasRecup += (oFaltaRec.RecupFaltas_Injust + oFaltaRec.RecupFaltas_Justificadas)
                                                tempoFaltasRecup += (oFaltaRec.RecupFaltas_InjustHoras + oFaltaRec.RecupFaltas_JustificadasHoras)
                                            Next
                                        End If
                                    End If
                                    numFaltAluno -= numFaltasRecup
                                    TempoHorasFaltas -= tempoFaltasRecup
                                End If
                                ' The result can go negative when absences exceed summaries; it is
                                ' clamped to 0 after the FCT step.
                                NumFaltas -= numFaltAluno
                                TempoFaltas -= TempoHorasFaltas
                            End If

                            ' With clock times, hours are the summed durations; for example, 36
                            ' summaries of 50 minutes give 30 hours. Otherwise hours are the count
                            ' times the year's factor, which is 0 when the year has no entry; for
                            ' example, 36 × 0.75 = 27.
                            If SumariosPorHoraInicioFim Then
                                HorasFaltas = TempoFaltas.TotalHours
                            Else

                                Dim valForm As Double = 0
                                If ValorFormulaParaMinutosTempoLectivo.ContainsKey(AnoLectivo) Then
                                    valForm = ValorFormulaParaMinutosTempoLectivo(AnoLectivo)
                                End If

                                ucAlunoNF = valForm

                                HorasFaltas = NumFaltas * valForm
                            End If

                        Next

                    End If

                    ' FCT hours attended between the entry date and DataFim across all course
                    ' classes are added to this discipline's hours. The count grows by hours
                    ' divided by the factor, or by 1 per hour when no factor was set. The Double
                    ' quotient is converted to Integer by rounding to nearest, so 10 hours at 0.75
                    ' give 13.
                    If IDDisciplina = BriteRix.Disciplina.FCT Then 'FCT
                        Dim ucTotais As Double = oFCTService.DaTotalHorasFrequentadasFCTAluno(CInt(oRowAluno("IDAluno")), ListaTurmas, DataEntradaNaTurma, DataFim)
                        ' adiciona ao acumulado no periodo
                        HorasFaltas += ucTotais
                        totalUCFCT += ucTotais

                        If ucAlunoNF = 0 Then ucAlunoNF = 1
                        totalFaltasFCT = ucTotais / ucAlunoNF

                        NumFaltas += totalFaltasFCT
                    End If

                    ' Negative values are written as 0 and also added to the totals as 0.
                    If NumFaltas < 0 Then
                        NumFaltas = 0
                    End If
                    If HorasFaltas < 0 Then
                        HorasFaltas = 0
                    End If

                    ' Values go in pairs, count then hours rounded to 2 decimals, with one pair
                    ' per discipline in list order.
                    ListaValoresLinhaAluno.Add(NumFaltas)
                    ListaValoresLinhaAluno.Add(Math.Round(HorasFaltas, 2))

                    ' adiciona ao acumulado de toda duração de curso do aluno
                    TotalUCAluno += NumFaltas
                    TotalUC += HorasFaltas

                Next
                ' Pads with zero pairs so that indexes 0 to 59 always exist for the positional row
                ' add. With 4 disciplines, the 8 values become 118. Pairs beyond the thirtieth
                ' discipline are not written.
                If ListaValoresLinhaAluno.Count < 62 Then
                    For con As Integer = ListaValoresLinhaAluno.Count To 62
                        ListaValoresLinhaAluno.Add(0)
                        ListaValoresLinhaAluno.Add(0)
                    Next
                End If


                Dim totalUCArredondAlunoNF As Double = 0
                ' The clock-time total uses Math.Round, which rounds midpoints to even by default;
                ' the factor-based total uses UtilService.Arredonda instead.
                If SumariosPorHoraInicioFim Then
                    totalUCArredondAlunoNF = Math.Round(TotalUC, 2)
                Else
                    totalUCArredondAlunoNF = UtilService.Arredonda(TotalUC, 2)
                End If

                ' Arguments follow the column order set at the top: short name, the 60 paired
                ' values, count total, hour total, process number, enrolment id and full name.
                DT.Rows.Add(oUtilService.DaNomeReduzido(oEntAluno.Nome), ListaValoresLinhaAluno(0), ListaValoresLinhaAluno(1), ListaValoresLinhaAluno(2), ListaValoresLinhaAluno(3), ListaValoresLinhaAluno(4), ListaValoresLinhaAluno(5), ListaValoresLinhaAluno(6), ListaValoresLinhaAluno(7), ListaValoresLinhaAluno(8), ListaValoresLinhaAluno(9), ListaValoresLinhaAluno(10), ListaValoresLinhaAluno(11), ListaValoresLinhaAluno(12), ListaValoresLinhaAluno(13), ListaValoresLinhaAluno(14), ListaValoresLinhaAluno(15), ListaValoresLinhaAluno(16), ListaValoresLinhaAluno(17), ListaValoresLinhaAluno(18), ListaValoresLinhaAluno(19), ListaValoresLinhaAluno(20), ListaValoresLinhaAluno(21), ListaValoresLinhaAluno(22), ListaValoresLinhaAluno(23), ListaValoresLinhaAluno(24), ListaValoresLinhaAluno(25), ListaValoresLinhaAluno(26), ListaValoresLinhaAluno(27), ListaValoresLinhaAluno(28), ListaValoresLinhaAluno(29), ListaValoresLinhaAluno(30), ListaValoresLinhaAluno(31), ListaValoresLinhaAluno(32), ListaValoresLinhaAluno(33), ListaValoresLinhaAluno(34), ListaValoresLinhaAluno(35), ListaValoresLinhaAluno(36), ListaValoresLinhaAluno(37), ListaValoresLinhaAluno(38), ListaValoresLinhaAluno(39), ListaValoresLinhaAluno(40), ListaValoresLinhaAluno(41), ListaValoresLinhaAluno(42), ListaValoresLinhaAluno(43), ListaValoresLinhaAluno(44), ListaValoresLinhaAluno(45), ListaValoresLinhaAluno(46), ListaValoresLinhaAluno(47), ListaValoresLinhaAluno(48), ListaValoresLinhaAluno(49), ListaValoresLinhaAluno(50), ListaValoresLinhaAluno(51), ListaValoresLinhaAluno(52), ListaValoresLinhaAluno(53), ListaValoresLinhaAluno(54), ListaValoresLinhaAluno(55), ListaValoresLinhaAluno(56), ListaValoresLinhaAluno(57), ListaValoresLinhaAluno(58), ListaValoresLinhaAluno(59), TotalUCAluno, totalUCArredondAlunoNF, oEntAluno.Processo, CInt(oRowAluno("IDMatricula")), oEntAluno.Nome)
                DT.AcceptChanges()
            Next
            ' ordenar por ordem do nome do aluno
            Dim view As DataView = DT.DefaultView
            ' Setting Sort on the view does not reorder DT's own rows, so ToTable is used to
            ' return a new table in full-name order.
            view.Sort = "NomeCompleto"
            Return view.ToTable
        End Function

#End Region

    End Class
End Namespace
