' Maintains a professor's schedule cells (HorarioData rows) and runs lookups around them.
' Suspend_ProfActivity and Del_ProfActivity find the cells of a professor, class, discipline and
' shift in a date range. They build log records for those cells with DaHorariosPelosPKsParaLogs,
' write one log entry through LogHorarioService, and only then remove links or cells, so the
' records are read while the rows still exist. DeleteEventoEntreDatas follows the same
' log-then-delete order for each cell. The other methods are read-only checks: next complete
' schedule week, existing summaries, professors per cell, and summaries per time slot.
Imports GalmelioMais.Core.Data
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports DisciplinaDAL.DAL
Imports GalmelioMais.Core
Imports Updates
Imports BriteRix.DALDTOs
Imports BriteRix.DAL.Logs
Imports ElEstudanteDAL.DAL
Imports SubSonic
Imports AgregarDAL.DAL
Imports DisciplinaDAL.DALDTOs
Imports BriteRix.DALDTOs.Logs

Namespace DAL

    Partial Public Class HorariosService
        ''' <summary>
        ''' Apaga actividade do professor num turno com turma e disciplina
        ''' </summary>
        Public Sub Suspend_ProfActivity(ByVal idProfessor As Integer, ByVal idDisciplina As Integer, ByVal idOfertaTurno As Integer, ByVal idTurma As Integer, ByVal dataInicio As Date, ByVal dataFim As Date, ByVal user As String, ByVal ip As String)

            ' The log service carries the acting user and ip and is used once, for the single
            ' SetLog call below.
            Dim LogServ As New LogHorarioService(user, ip)

            'get PKs of horariosDatas 
            Dim dt = SQL.Q([Shared].BdItem.Principal, DB.Select(HorarioData.Columns.Pk_HorarioDatas, HorarioProfessore.Columns.Pk_HorarioProfessores) _
                                                        .From(HorarioData.Schema) _
                                                        .InnerJoin(HorarioProfessore.Fk_HorarioDatasColumn, HorarioData.Pk_HorarioDatasColumn) _
                                                        .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, HorarioData.Fk_OfertaCurricularColumn) _
                                                        .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                                        .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement &
                                                        " WHERE " & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & " = @idProfessor " &
                                                                          " AND " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " = @idOfertaTurno " &
                                                                          " AND " & HorarioData.Fk_TurmaColumn.QualifiedName & " = @idTurma " &
                                                                          " AND " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @idDisciplina " &
                                                                          " AND " & UtilService.SQLIsBetween(HorarioData.DataColumn.QualifiedName, dataInicio, dataFim),
                                                        SQL.Parameter("idProfessor", idProfessor),
                                                        New SqlClient.SqlParameter() {SQL.Parameter("idOfertaTurno", idOfertaTurno),
                                                                                      SQL.Parameter("idTurma", idTurma),
                                                                                      SQL.Parameter("idDisciplina", idDisciplina)})
            ' With no matching professor link, nothing is logged and nothing is removed.
            If dt.Rows.Count = 0 Then Exit Sub

            ' The query returns one row per professor link, so cell PKs are de-duplicated before
            ' they are used for logging and removal.
            Dim LPKsHorarios = dt.Distinct(HorarioData.Columns.Pk_HorarioDatas)

            ' A cell may list other professors, so only the records belonging to this professor
            ' are kept for the log.
            Dim horariosParaLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(LPKsHorarios, UtilService.GetSumariosPorHoraInicioFim, False).Where(Function(s) s.FK_Professor = idProfessor).ToList
            ' The first record, which can be Nothing when the filter leaves nothing, is the
            ' reference GetLogInfo uses together with the explicit ids and dates.
            Dim lRefLog = horariosParaLog.FirstOrDefault

            Dim logInfo = LogHorarioService.GetLogInfo(lRefLog, idTurma, idDisciplina, idProfessor, dataInicio, dataFim)

            LogServ.SetLog("APAGOU HORÁRIOS PROFESSOR",
                                      horariosParaLog,
                                      $"Suspendeu a actividade do professor ({idProfessor}), da turma ({idTurma}) e turno ({idOfertaTurno}) no intervalo de {dataInicio.To_ddmmyyyy_ZeroPadded} até {dataFim.To_ddmmyyyy_ZeroPadded}",
                                      logInfo.AnoTurma,
                                      logInfo.Turma,
                                      logInfo.Disciplina, logInfo.Professor,
                                      logInfo.DataInicio, logInfo.DataTermo, logInfo.Aplicacao)

            ' Only this professor's links to the matched cells are removed. Del_ProfActivity also
            ' calls ApagaDoHorario for cells where this professor is the only one.
            RemoveProfessorDosHorarios(LPKsHorarios, idProfessor, user, False)
        End Sub

        ''' <summary>
        ''' Deletes the professor's activity for a class, discipline and shift within the date
        ''' range. Cells shared with other professors lose only this professor's link. Cells where
        ''' this professor is alone are deleted entirely.
        ''' </summary>
        Public Sub Del_ProfActivity(ByVal idProfessor As Integer, ByVal idDisciplina As Integer, ByVal idOfertaTurno As Integer, ByVal idTurma As Integer, ByVal dataInicio As Date, ByVal dataFim As Date, ByVal user As String, ByVal ip As String)

            Dim LogServ As New LogHorarioService(user, ip)
            ' The set of shift values matched in the WHERE clause. It always contains the
            ' requested shift.
            Dim lOfertaTurnos As New List(Of Integer) From {
                idOfertaTurno
            }
            ' When CheckProfessorDaTodosTurnos returns False, shift value 0 is also matched, so
            ' the query becomes IN over 7 and 0 for idOfertaTurno 7. Other queries in this class
            ' also accept 0 next to a specific shift.
            If Not (New ProfessorWebServise).CheckProfessorDaTodosTurnos(idTurma, idDisciplina, idProfessor) Then
                lOfertaTurnos.Add(0)
            End If

            'get DT with PKs of horariosDatas and PK professor-horario-data
            Dim dt = SQL.Q([Shared].BdItem.Principal, DB.Select(HorarioData.Columns.Pk_HorarioDatas, HorarioProfessore.Columns.Pk_HorarioProfessores) _
                                                .From(HorarioData.Schema).
                                                 InnerJoin(HorarioProfessore.Fk_HorarioDatasColumn, HorarioData.Pk_HorarioDatasColumn).
                                                 InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, HorarioData.Fk_OfertaCurricularColumn).
                                                 InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                                                 InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                                                 BuildSqlStatement &
                                                 " WHERE " & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & " = @idProfessor " &
                                                                              " AND " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " IN " & UtilService.BuildIN(lOfertaTurnos, "") & " AND " &
                                                                              HorarioData.Fk_TurmaColumn.QualifiedName & " = @idTurma " &
                                                                              " AND " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @idDisciplina " &
                                                                              " AND " & UtilService.SQLIsBetween(HorarioData.DataColumn.QualifiedName, dataInicio, dataFim),
                                                 SQL.Parameter("idProfessor", idProfessor),
                                                 New SqlClient.SqlParameter() {SQL.Parameter("idTurma", idTurma),
                                                                               SQL.Parameter("idDisciplina", idDisciplina)})

            ' No matching rows means there is nothing to log or delete.
            If dt.Rows.Count = 0 Then Exit Sub
            Dim firstRowDatas As DataRow = dt.Rows(0)

            'pk horarioDatas a que pertencerem os PKs eliminados
            Dim LPKsHorarios = dt.Distinct(HorarioData.Columns.Pk_HorarioDatas)

            'tabela de professores por horarioData para todos os PKs anteriores
            Dim dt_ProfesoresPorHorario = DB.Select(New Aggregate(HorarioProfessore.Columns.Fk_HorarioDatas, HorarioProfessore.Columns.Fk_HorarioDatas, AggregateFunction.GroupBy),
                                                    New Aggregate(HorarioProfessore.Columns.Fk_HorarioDatas, "Count", AggregateFunction.Count)) _
                                                    .From(HorarioProfessore.Schema).Where(HorarioProfessore.Columns.Fk_HorarioDatas).In(LPKsHorarios) _
                                                    .ExecuteDataSet().Tables(0)

            'apagar da tabela demarcada os horarios em que há um só professor em cada horario, 
            'para que seja apagado o proprio horario e não só o elo do professor a esse horario
            For Each row As DataRow In dt_ProfesoresPorHorario.Select("Count = 1")
                ' The count covers every professor linked to the cell, not only idProfessor. Cell
                ' 10 with professors A and B has Count 2 and stays; cell 11 with only A has Count
                ' 1 and is dropped here, so it is later deleted whole. DataTable.Select returns an
                ' array, so removing rows inside the loop does not disturb the iteration.
                dt_ProfesoresPorHorario.Rows.Remove(row)
            Next
            ' The rows left are cells shared with at least one other professor.
            Dim LPKsHorariosComMultiplosProfessores = dt_ProfesoresPorHorario.Distinct(HorarioProfessore.Columns.Fk_HorarioDatas)

            ' Only cells that will be deleted whole, with this professor alone, go into the log.
            ' Link removals from shared cells are not recorded in this entry.
            Dim horariosParaLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(LPKsHorarios.Except(LPKsHorariosComMultiplosProfessores), UtilService.GetSumariosPorHoraInicioFim, False).Where(Function(s) s.FK_Professor = idProfessor).ToList
            Dim lRefLog = horariosParaLog.FirstOrDefault

            Dim logInfo = LogHorarioService.GetLogInfo(lRefLog, idTurma, idDisciplina, idProfessor, dataInicio, dataFim)

            ' The message shows the shift set as built by BuildIN, so the extra 0 appears whenever
            ' it was added above.
            LogServ.SetLog("APAGOU HORÁRIOS PROFESSOR",
                                   horariosParaLog,
                                    $"Apagou horário do professor ({idProfessor}), da turma ({idTurma}) e turno {UtilService.BuildIN(lOfertaTurnos, "")} no intervalo de {dataInicio.To_ddmmyyyy_ZeroPadded} até {dataFim.To_ddmmyyyy_ZeroPadded}",
                                     logInfo.AnoTurma,
                                     logInfo.Turma,
                                     logInfo.Disciplina, logInfo.Professor,
                                     logInfo.DataInicio, logInfo.DataTermo, logInfo.Aplicacao)


            'Se for o ultimo professor apaga o horario, caso contrário apaga so a ligação do professor 
            RemoveProfessorDosHorarios(LPKsHorariosComMultiplosProfessores, idProfessor, user, False)
            ' Shared cells lose only the link, while single-professor cells are passed to
            ' ApagaDoHorario. Each PK from the query ends in exactly one of these two calls.
            ApagaDoHorario(LPKsHorarios.Except(LPKsHorariosComMultiplosProfessores), user, False)

        End Sub


        ''' <summary>
        ''' For each cell PK, logs its records and then deletes every HorarioData row in the date
        ''' range with the same class, offer, time slot, shift, start and end hours and weekday.
        ''' This removes all weekly repetitions of that slot, not only the given PKs.
        ''' </summary>
        Public Sub DeleteEventoEntreDatas(ByVal LPKs As List(Of Integer), ByVal dataInicio As Date, ByVal dataFim As Date, ByVal user As String, ByVal ip As String)

            Dim LogServ As New LogHorarioService(user, ip)

            ' Log records are read for all requested PKs before any deletion in the loop.
            Dim horariosParaLog As IEnumerable(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(LPKs, False, False)

            ' Several log records can share one PKHorario, so they are grouped to write one log
            ' entry and run one delete per cell.
            Dim horariosParaLogPorPK = horariosParaLog.ToLookup(Function(x) x.PKHorario)
            For Each item In horariosParaLogPorPK
                ' Indexing the lookup by the group's own key yields the same records as the group
                ' itself.
                Dim horariosDoEvento = horariosParaLogPorPK(item.Key)
                ' A group produced by ToLookup always has at least one element, so the reference
                ' record is never Nothing here.
                Dim lRefLog = horariosDoEvento.FirstOrDefault

                ' The class, discipline and professor ids are passed as 0, so the reference record
                ' and the dates are the only detail given to GetLogInfo.
                Dim logInfo = LogHorarioService.GetLogInfo(lRefLog, 0, 0, 0, dataInicio, dataFim)

                LogServ.SetLog("APAGOU HORARIO EVENTO ENTRE DATAS", horariosDoEvento.ToList, "Apagou eventos do pkHorario:" & lRefLog.PKHorario & " entre dias " & dataInicio.To_ddmmyyyy_ZeroPadded & " e " & dataFim.To_ddmmyyyy_ZeroPadded & "", logInfo.AnoTurma, logInfo.Turma, logInfo.Disciplina, logInfo.Professor, logInfo.DataInicio, logInfo.DataTermo, logInfo.Aplicacao)

                ' The integer fields of the reference record are concatenated directly, while the
                ' hours go in as parameters. DATEPART(dw) is applied to both the column and the
                ' reference date, so the server's first-day setting affects both sides equally.
                ' With a Wednesday reference and a four-week range, up to four Wednesday rows for
                ' that slot are deleted.
                Dim query As String = "DELETE FROM " & Tables.HorarioData & " WHERE " &
                                String.Join(" AND ", UtilService.SQLIsBetween(HorarioData.Columns.Data, dataInicio, dataFim),
                                          HorarioData.Columns.Fk_Turma & " = " & lRefLog.FK_Turma,
                                          HorarioData.Columns.Fk_OfertaCurricular & " = " & lRefLog.FK_OfertaCurricular,
                                          HorarioData.Columns.TempoLectivo & " = " & lRefLog.TempoLectivo,
                                          HorarioData.Columns.Fk_OfertaTurno & " = " & lRefLog.FK_Turno,
                                          HorarioData.Columns.HoraInicio & " = @horaInicio",
                                          HorarioData.Columns.HoraTermo & " = @horaTermo",
                                          "DATEPART(dw, " & HorarioData.Columns.Data & ") = DATEPART(dw, " & "'" & lRefLog.Dia.Date.ToSqlDate & "')")
                ' Runs once per cell. When two requested PKs share the same slot, the second
                ' delete finds the rows already gone.
                SQL.X([Shared].BdItem.Principal, query, SQL.Parameter("horaInicio", lRefLog.HoraInicio),
                                            New SqlClient.SqlParameter() {SQL.Parameter("horaTermo", lRefLog.HoraTermo)})
            Next

        End Sub


        ''' <summary>
        ''' Returns the nearest following holiday-free week whose weekdays all already have at least
        ''' one HorarioData row. It recurses week by week until such a week is found or the next
        ''' week falls outside the inicio1P to fim3P period.
        ''' </summary>
        Public Function DaDatasSemanaPosteriorMaisProximaSemFeriadosEComHorarios(ByVal data As Date, ByVal inicio1P As Date, ByVal fim3P As Date) As List(Of Date)
            Dim UtilServ As New UtilService
            ' The dates of the next week, excluding holidays, come from UtilService. The week's
            ' Monday and Friday bound the query below.
            Dim dtSemanaPosteriorOrdemFeriado As List(Of Date) = UtilServ.DaDatasSemanaPosteriorMaisProximaSemFeriados(data, False)

            Dim pSeg As Date = dtSemanaPosteriorOrdemFeriado.Find(Function(x) x.DayOfWeek = DayOfWeek.Monday)
            Dim pSex As Date = dtSemanaPosteriorOrdemFeriado.Find(Function(x) x.DayOfWeek = DayOfWeek.Friday)
            ' Looks at every schedule row in the week, not filtered by class or offer, so any cell
            ' on a day counts that day as scheduled.
            Dim dt = DB.Select("DISTINCT " & HorarioData.Columns.Data & " Data") _
                             .From(HorarioData.Schema).Where(HorarioData.Columns.Data).IsBetweenAnd(pSeg, pSex) _
                        .ExecuteDataSet().Tables(0)

            ' Only Saturdays are removed. The week counts as complete when the intersection of
            ' scheduled dates with these days has as many elements as the list itself.
            Dim lUteis = From x In dtSemanaPosteriorOrdemFeriado
                                 Where x.DayOfWeek <> DayOfWeek.Saturday

            'se todos os dias uteis existirem no horario
            Dim horarioCompleto As Boolean = dt.Distinct(Of Date)("Data").Intersect(lUteis).Count = lUteis.Count

            ' Friday plus three days is the following Monday. If it lies outside the period, the
            ' current week is returned even when incomplete, and this ends the recursion.
            Dim datamaisdias = pSex.AddDays(3)
            'horario completo ou a data seguinte não pertence ao plano
            If horarioCompleto OrElse UtilService.DataEntreLimites(datamaisdias, inicio1P, fim3P) = False Then
                Return dtSemanaPosteriorOrdemFeriado
            Else
                'EXECUTAR FUNCAO RECURSIVA
                Return DaDatasSemanaPosteriorMaisProximaSemFeriadosEComHorarios(datamaisdias, inicio1P, fim3P)
            End If
        End Function

        ''' <summary>
        ''' Keys are cell PKs and values are labels shown to the user. Returns an empty string when
        ''' no cell has a summary; otherwise it returns a message listing the label of each blocked
        ''' cell.
        ''' </summary>
        Public Function CheckHorarioJaComSumario(LPKsHorarioApagar As Dictionary(Of Integer, String)) As String
            Dim ret As String = ""
            Dim UtilServ As New UtilService
            For Each PKHorario In LPKsHorarioApagar.Keys
                ' PK 0 is skipped without touching the database.
                If PKHorario = 0 Then Continue For
                Dim HorarioRec = New HorarioData(PKHorario)
                ' IsNew means no HorarioData row was loaded for this PK, so there is nothing to
                ' check.
                If HorarioRec.IsNew Then Continue For


                ' A summary matches the cell on class, shift, date, the Tempo number reached
                ' through AnoLectivoTempoLectivoTurma, and the offer reached through
                ' DistribuicaoModulo.
                Dim sSql = "SELECT " & ProfessorSumario.Columns.Pk_ProfessorSumario & " "
                sSql &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
                sSql &= Tables.AnoLectivoTempoLectivoTurma & " ON " & ProfessorSumario.Fk_TempoLectivoColumn.QualifiedName & " = " & AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & " INNER JOIN "
                sSql &= Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " "
                sSql &= "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & HorarioRec.Fk_Turma & ") AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = " & HorarioRec.Fk_OfertaTurno & ") AND (" & UtilService.SQLDateEqual(ProfessorSumario.DataSumarioColumn.QualifiedName, HorarioRec.Data.Date) & ") "
                sSql &= " AND (" & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " = " & HorarioRec.TempoLectivo & ") " & " AND (" & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & HorarioRec.Fk_OfertaCurricular & ") "
                sSql &= "GROUP BY " & ProfessorSumario.Columns.Pk_ProfessorSumario & " "

                ' This query runs on the SubSonicProvider default connection, not on
                ' BdItem.Principal used by the delete methods.
                Dim TblR = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSql, SQL.EmptyParam)

                ' A single matching summary is enough to block the cell. The GROUP BY only
                ' collapses duplicate PKs.
                If TblR.Rows.Count > 0 Then
                    ret &= vbNewLine & " » " & LPKsHorarioApagar(PKHorario)
                End If
            Next
            ' For two blocked cells the result is the heading, the two labels each on a line
            ' prefixed with an arrow marker, and the closing sentence about existing summaries.
            If Trim(ret) <> "" Then
                ret = "Não é possivel eliminar a(s) seguinte(s) Disciplina(s): " & vbNewLine & ret & vbNewLine & vbNewLine & "Já existem sumários realizados."
            End If
            Return ret
        End Function


        ''' <summary>
        ''' Returns the distinct professor FKs linked to one cell. PK 0 returns an empty list
        ''' without a query, and a cell without links also yields an empty list.
        ''' </summary>
        Public Function GetFKsProfessoresDaCelulaHorario(PKCelulaHorario As Integer) As List(Of Integer)
            If PKCelulaHorario = 0 Then Return New List(Of Integer)
            Dim LProfessores = DB.Select(HorarioProfessore.Columns.Fk_Professor).From(HorarioProfessore.Schema).Where(HorarioProfessore.Columns.Fk_HorarioDatas).IsEqualTo(PKCelulaHorario).ExecuteDataSet.Tables(0).Distinct(HorarioProfessore.Columns.Fk_Professor)
            If LProfessores.Count > 0 Then Return LProfessores
            Return New List(Of Integer)
        End Function

        ''' <summary>
        ''' Batch form of GetFKsProfessoresDaCelulaHorario. It returns a dictionary from cell PK to
        ''' its professor FKs, in which cells without links have no entry. Null or empty input
        ''' returns an empty dictionary without querying.
        ''' </summary>
        Public Function GetFKsProfessoresDasCelulasHorario(PKsCelulasHorario As IEnumerable(Of Integer)) As Dictionary(Of Integer, List(Of Integer))
            Dim dicFkHorarioXListProfessor As New Dictionary(Of Integer, List(Of Integer))

            If PKsCelulasHorario Is Nothing OrElse PKsCelulasHorario.Any = False Then
                Return dicFkHorarioXListProfessor
            End If

            Dim dt = DB.Select(HorarioProfessore.Columns.Fk_HorarioDatas, HorarioProfessore.Columns.Fk_Professor) _
                                                        .From(HorarioProfessore.Schema).Where(HorarioProfessore.Columns.Fk_HorarioDatas).In(PKsCelulasHorario) _
                                                    .ExecuteDataSet().Tables(0)

            If dt.Rows.Count = 0 Then
                Return dicFkHorarioXListProfessor
            End If

            ' Null column values become 0 through Try, and rows are then grouped by cell PK into
            ' the professor lists.
            dicFkHorarioXListProfessor = dt.Rows.Cast(Of DataRow)().
                                             Select(Function(r) New With {.fkHorario = r.Try(HorarioProfessore.Columns.Fk_HorarioDatas, 0),
                                                                          .fkProfessor = r.Try(HorarioProfessore.Columns.Fk_Professor, 0)
                                                                  }).
                                             Distinct.
                                             GroupBy(Function(f) f.fkHorario).
                                             ToDictionary(Function(k) k.Key, Function(v) v.Select(Function(f) f.fkProfessor).ToList)

            Return dicFkHorarioXListProfessor
        End Function


        ''' <summary>
        ''' Resolves the shift id for the offer through MatriculaService, then returns True when the
        ''' offer has any cell on that shift or on shift 0.
        ''' </summary>
        Public Function checkHorarioNoTurno(ByVal IDOfertaCurricular As Integer, ByVal Turno As Integer) As Boolean

            Dim MatOferServ As New MatriculaService
            Dim IDOfertaTurno As Integer = MatOferServ.DaIdOfertaTurno(IDOfertaCurricular, Turno)

            Dim ds As DataSet = DB.Select(HorarioData.Columns.Pk_HorarioDatas) _
                    .From(HorarioData.Schema) _
                    .Where(HorarioData.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular) _
                    .And(HorarioData.Columns.Fk_OfertaTurno).In(New Object() {0, IDOfertaTurno}) _
                    .ExecuteDataSet()

            If ds.Tables(0).Rows.Count <> 0 Then
                Return True
            Else : Return False
            End If
        End Function

        ''' <summary>
        ''' Loads the summaries recorded for a date, discipline, class and start hour, on the given
        ''' shift or on shift 0. The start hour is compared as an exact string match. Ordering by
        ''' shift descending puts rows of a specific shift before the 0 rows, so for pkOfertaTurno 5
        ''' the rows with shift 5 come first.
        ''' </summary>
        Public Function DaSumariosDoHorario(pkDisciplina As Integer, pkOfertaTurno As Integer, pkTurma As Integer, data As DateTime, horaInicio As String) As List(Of HorarioGalmelioAlunos)
            Dim Rslt = New List(Of HorarioGalmelioAlunos)

            Dim dtSumario = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DB.Select(" distinct " & ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.HoraInicio, ProfessorSumario.Columns.HoraFim, ProfessorSumario.Columns.Fk_OfertaTurno, ProfessorSumario.Columns.Fk_Turma, ProfessorSumario.Columns.Fk_Disciplina, ProfessorSumario.Columns.Fk_TempoLectivo, ProfessorSumario.Columns.Fk_Professor) _
                                                                        .From(ProfessorSumario.Schema).BuildSqlStatement &
                                                                        " WHERE " & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, data) & " AND " & ProfessorSumario.Columns.Fk_Disciplina & " = @pkDisciplina " &
                                                                                          " AND " & ProfessorSumario.Columns.Fk_Turma & " = @pkTurma " &
                                                                                            " AND " & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & "(0, @pkOfertaTurno)" &
                                                                                                " AND " & ProfessorSumario.Columns.HoraInicio & " = @horaInicio " &
                                                                                                      " ORDER BY " & ProfessorSumario.Columns.Fk_OfertaTurno & " DESC",
                                                                                                                 SQL.Parameter("pkDisciplina", pkDisciplina),
                                                                                                                 New SqlClient.SqlParameter() {SQL.Parameter("pkTurma",
                                                                                                                 pkTurma), SQL.Parameter("pkOfertaTurno", pkOfertaTurno), SQL.Parameter("horaInicio", horaInicio)})

            For Each r As DataRow In dtSumario.Rows
                ' Each summary becomes a HorarioGalmelioAlunos dated with the requested date. Only
                ' the PK, tempo, hours, shift, professor, class and discipline are filled, and
                ' every other argument gets an empty string or 0.
                Rslt.Add(New HorarioGalmelioAlunos(r.Try("Pk_ProfessorSumario", 0), data.Date, r.Try("Fk_TempoLectivo", 0), r.Try(Of String)("HoraInicio", ""), r.Try(Of String)("HoraFim", ""), r.Try("Fk_OfertaTurno", 0), 0, r.Try(ProfessorSumario.Columns.Fk_Professor, 0), r.Try("Fk_Turma", 0), r.Try("Fk_Disciplina", 0), "", "", "", "", "", "", 0, 0, 0, 0, 0, 0))
            Next
            Return Rslt
        End Function

    End Class

End Namespace
