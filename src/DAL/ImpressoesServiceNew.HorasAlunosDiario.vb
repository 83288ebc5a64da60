' Builds a per-student report table of daily class time for one class group, with up to 23 day
' columns, a rounded and an unrounded total, and a count of qualifying days. Everything the
' per-day work needs is loaded once up front: the enrolment lines that yield shown shifts and
' situation cutoffs, the group's numbered summaries, its absence rows, two module-assignment
' lookups and, optionally, recovery plans. The per-student, per-day loop then reads mostly these
' in-memory collections, plus a few per-student service calls. A day is valued in one of two ways.
' For a student with a single enrolment-wide situation date, the value comes from an absence
' service. Otherwise summaries the student could attend are counted and absences subtracted. The
' day's figure is either hours from start/end times or slots times a factor, optionally plus FCT
' hours.
Imports Updates.Profissional.DAL
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Namespace DAL
Partial Public Class ImpressoesServiceNew


    ''' <summary>
    ''' ListaDias holds day numbers of Mes/Ano, or full date strings when Mes is 0, and "0" marks an
    ''' empty column. The final row reads ListaTotalAlunoDias(0) to (22), so ListaDias needs at
    ''' least 23 entries. Entries past the 23rd still add to the totals but get no column. An empty
    ''' ListaPKsMatriculas means every student of the group. NumeroFaltasPerdeDireitoSubsidio set to
    ''' 0 disables the absence threshold.
    ''' </summary>
    Public Function ImprimirHorasAlunosDiario_V2(IDTurma As Integer, Mes As Integer, Ano As Integer, ListaDias As List(Of String),
                                           MinimoHoras As Double, ValorFormulaParaMinutosTempoLectivo As Double, IncluirFaltasRecuperadas As Boolean,
                                           NumeroFaltasPerdeDireitoSubsidio As Integer, IncluirHorasFCT As Boolean, IncluirSumariosFCTNormais As Boolean,
                                           SumariosPorHoraInicioFim As Boolean, ListaPKsMatriculas As List(Of Integer)) As DataTable

        Dim fctserv As New FCTService
        Dim MatSer As New MatriculaServiceNew
        Dim US As New UtilService
        Dim FSRV As New FaltasService
        Dim Table As New DataTable
        ' MesesDoCiclo is the month filter for the summary and absence queries, and also the list
        ' of months queried for FCT hours. With a fixed month it holds only Mes.
        Dim MesesDoCiclo As New List(Of Integer)
        If Mes <> 0 Then
            MesesDoCiclo = (New Integer() {Mes}.ToList)
        End If
        ' These looked-up situation IDs join the fixed IDs checked in the enrolment loop to decide
        ' which rows have their DataSituacao recorded as a cutoff.
        Dim pkSituacaoMatriculaDesistido As Integer = (New MatriculaService).DaIDSituacaoMatricula(2, "F")
        Dim pkSituacaoMatriculaAnuladaPorFaltas As Integer = (New MatriculaService).DaIDSituacaoMatricula(2, "AB")
        ' Column order must match the positional Table.Rows.Add at the end: ID, name, 23 day
        ' values, Total, DisAReceber, process and order numbers, then the unrounded total.
        Table.Columns.Add("IDAluno", GetType(Integer))
        Table.Columns.Add("NomeAluno", GetType(String))
        Table.Columns.Add("PrimeiroDia", GetType(Double))
        Table.Columns.Add("SegundoDia", GetType(Double))
        Table.Columns.Add("TerceiroDia", GetType(Double))
        Table.Columns.Add("QuartoDia", GetType(Double))
        Table.Columns.Add("QuintoDia", GetType(Double))
        Table.Columns.Add("SextoDia", GetType(Double))
        Table.Columns.Add("SetimoDia", GetType(Double))
        Table.Columns.Add("OitavoDia", GetType(Double))
        Table.Columns.Add("NonoDia", GetType(Double))
        Table.Columns.Add("DecimoDia", GetType(Double))
        Table.Columns.Add("DecimoPrimeiroDia", GetType(Double))
        Table.Columns.Add("DecimoSegundoDia", GetType(Double))
        Table.Columns.Add("DecimoTerceiroDia", GetType(Double))
        Table.Columns.Add("DecimoQuartoDia", GetType(Double))
        Table.Columns.Add("DecimoQuintoDia", GetType(Double))
        Table.Columns.Add("DecimoSextoDia", GetType(Double))
        Table.Columns.Add("DecimoSetimoDia", GetType(Double))
        Table.Columns.Add("DecimoOitavoDia", GetType(Double))
        Table.Columns.Add("DecimoNonoDia", GetType(Double))
        Table.Columns.Add("VigesimoDia", GetType(Double))
        Table.Columns.Add("VigesimoPrimeiroDia", GetType(Double))
        Table.Columns.Add("VigesimoSegundoDia", GetType(Double))
        Table.Columns.Add("VigesimoTerceiroDia", GetType(Double))
        Table.Columns.Add("Total", GetType(Double))
        Table.Columns.Add("DisAReceber", GetType(Double))
        Table.Columns.Add("NumeroProcesso", GetType(Integer))
        Table.Columns.Add("NumeroOrdem", GetType(Integer))
        Table.Columns.Add("TotalSemArredondamento", GetType(Double))


        Table.AcceptChanges()

        ' Each student in this list yields at most one row, in this list's order.
        Dim Aluno As List(Of DALDTOs.DTOListaAlunosDirectorTurma) = (New TurmaService).DaListaAlunosTurma(IDTurma)
        ' Maps enrolment to the shift IDs whose summaries may count for that student. Students
        ' absent from this map count no summaries at all.
        Dim DiasAsMatriculasMostrar As New Dictionary(Of Integer, List(Of Integer))
        ' Maps enrolment to "shift#date" strings. A summary in that shift counts only on days
        ' before that date.
        Dim DiasAsMatriculasSituacao As New Dictionary(Of Integer, List(Of String))
        Dim TemSituacao As Boolean = False
        ' TemSituacao and DataSituacao are reassigned for each student before the day loop, so no
        ' value carries over from one student to the next.
        Dim DataSituacao As Date
        ' IsMes is captured before Mes is overwritten below, so it stays True in date-list mode
        ' even after Mes and Ano are taken from the first date.
        Dim IsMes As Boolean = (Mes = 0)

        ' In date-list mode, each entry longer than 3 characters is parsed and its month
        ' collected; "0" placeholders are skipped. Mes and Ano then come from the first entry and
        ' feed the year filter and the first-of-month comparison for situation 5. With a single
        ' entry this block is skipped, so Mes stays 0 and no month filter is applied.
        If Mes = 0 Then
            If ListaDias.Count > 1 Then
                For index = 0 To ListaDias.Count - 1
                    If ListaDias(index).Length > 3 Then
                        Dim mesTemp = US.CdateMinha(ListaDias(index)).Month
                        If Not MesesDoCiclo.Contains(mesTemp) Then
                            MesesDoCiclo.Add(mesTemp)
                        End If
                    End If
                Next
                If ListaDias(0).Length > 3 Then
                    Mes = US.CdateMinha(ListaDias(0)).Month
                    Ano = US.CdateMinha(ListaDias(0)).Year
                End If
            End If
        End If

        ' Holds one situation date per enrolment, and the first row seen wins. Students found here
        ' are valued through the absence service instead of by summary counting.
        Dim DictionaryDataSituacao As New Dictionary(Of Integer, Date)
        ' Returns one row per distinct combination of situation date, situation, enrolment and
        ' shift, limited to offers of the group with CargaHoraria above 0. The loop reads the
        ' aliases IDSituacaoMatricula, IDMatricula and IDOfertaTurno.
        Dim dsAlunosTurmaOT = DB.Select(New [Aggregate](LinhaMatricula.DataSituacaoColumn, "DataSituacao", AggregateFunction.GroupBy),
                                        New [Aggregate](LinhaMatricula.Fk_SituacaoMatriculaColumn, "IDSituacaoMatricula", AggregateFunction.GroupBy),
                                        New [Aggregate](LinhaMatricula.Fk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy),
                                        New [Aggregate](OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                        New [Aggregate](LinhaMatricula.Fk_SituacaoMatriculaColumn, AggregateFunction.GroupBy),
                                        New [Aggregate](OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)) _
    .From(LinhaMatricula.Schema) _
    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
    .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
    .And(OfertaCurricular.Columns.CargaHoraria).IsGreaterThan(0).ExecuteDataSet()


        ' Null IDs fall back to 0, so a row with a null enrolment is filed under enrolment 0.
        For Each row As DataRow In dsAlunosTurmaOT.Tables(0).Rows
            Dim pkmatricula As Integer = 0

            Dim pkSituacao As Integer = 0

            Dim pkoferta As Integer = 0
            If Not row("IDMatricula") Is DBNull.Value Then
                pkmatricula = CInt(row("IDMatricula"))

            End If

            If Not row("IDOfertaTurno") Is DBNull.Value Then
                pkoferta = CInt(row("IDOfertaTurno"))
            End If
            If Not row("IDSituacaoMatricula") Is DBNull.Value Then
                pkSituacao = CInt(row("IDSituacaoMatricula"))
            End If
            ' When a filter list is given, rows of other enrolments are skipped entirely and get
            ' neither shifts nor cutoffs.
            If ListaPKsMatriculas.Count > 0 Then
                If Not ListaPKsMatriculas.Contains(pkmatricula) Then Continue For

            End If
            If Not row("DataSituacao") Is DBNull.Value Then
                ' For these situations the date becomes a cutoff. If the same enrolment also has a
                ' row in situation 1, the cutoff is stored per shift, e.g. "17#" plus the date, so
                ' its other shifts keep counting normally. Otherwise the date is stored once for
                ' the whole enrolment in DictionaryDataSituacao.
                If {2, 3, 4, 6, pkSituacaoMatriculaDesistido, pkSituacaoMatriculaAnuladaPorFaltas}.Contains(pkSituacao) Then
                    ' DataTable.Select searches every row of the result, not only rows already
                    ' visited, so the order of rows does not change the outcome.
                    Dim dr = dsAlunosTurmaOT.Tables(0).Select("IDMatricula = " & pkmatricula & " AND IDSituacaoMatricula = 1")
                    If Not dr Is Nothing AndAlso dr.Count > 0 Then
                        Dim data As New List(Of String)
                        data.Add(pkoferta & "#" & CStr(row("DataSituacao")))
                        If Not DiasAsMatriculasSituacao.ContainsKey(pkmatricula) Then
                            DiasAsMatriculasSituacao.Add(pkmatricula, data)
                        Else
                            DiasAsMatriculasSituacao(pkmatricula).Add(pkoferta & "#" & CStr(row("DataSituacao")))
                        End If

                    Else

                        DataSituacao = UtilService.CDateMinha(CStr(row("DataSituacao"))).Date
                        If Not DictionaryDataSituacao.ContainsKey(pkmatricula) Then
                            DictionaryDataSituacao.Add(pkmatricula, DataSituacao)
                        End If

                    End If
                End If
            End If

            ' Every row except those in situation 5 adds its shift to the student's shown list. A
            ' situation 5 row adds its shift only when its date falls after the first day of
            ' Mes/Ano, and then also records a per-shift cutoff, so that shift counts only up to
            ' that date. A situation 5 row with a null date adds nothing.
            If Not DiasAsMatriculasMostrar.ContainsKey(pkmatricula) Then
                If pkSituacao <> 5 Then
                    Dim newlista As New List(Of Integer)
                    newlista.Add(pkoferta)
                    DiasAsMatriculasMostrar.Add(pkmatricula, newlista)
                Else
                    If Not row("DataSituacao") Is DBNull.Value Then
                        ' The first-of-month string is "01-", the zero-padded month, "-" and the
                        ' year; for Mes 3 that is "01-03-" followed by Ano. CDateMinha parses it
                        ' for the comparison.
                        If UtilService.CDateMinha(CStr(row("DataSituacao"))).Date > UtilService.CDateMinha("01-" & CStr(IIf(Mes < 10, "0", "")) & Mes & "-" & Ano) Then
                            Dim newlista As New List(Of Integer)
                            newlista.Add(pkoferta)
                            DiasAsMatriculasMostrar.Add(pkmatricula, newlista)

                            Dim data As New List(Of String)
                            data.Add(pkoferta & "#" & CStr(row("DataSituacao")))
                            If Not DiasAsMatriculasSituacao.ContainsKey(pkmatricula) Then
                                DiasAsMatriculasSituacao.Add(pkmatricula, data)
                            Else
                                DiasAsMatriculasSituacao(pkmatricula).Add(pkoferta & "#" & CStr(row("DataSituacao")))
                            End If


                        End If
                    End If


                End If
            Else
                ' The same rules apply to an enrolment already seen. A shift can be listed twice,
                ' which only matters for the Contains checks later.
                If pkSituacao <> 5 Then
                    DiasAsMatriculasMostrar(pkmatricula).Add(pkoferta)


                Else
                    If Not row("DataSituacao") Is DBNull.Value Then
                        If UtilService.CDateMinha(CStr(row("DataSituacao"))).Date > UtilService.CDateMinha("01-" & CStr(IIf(Mes < 10, "0", "")) & Mes & "-" & Ano) Then
                            DiasAsMatriculasMostrar(pkmatricula).Add(pkoferta)
                            Dim data As New List(Of String)
                            data.Add(pkoferta & "#" & CStr(row("DataSituacao")))
                            If Not DiasAsMatriculasSituacao.ContainsKey(pkmatricula) Then
                                DiasAsMatriculasSituacao.Add(pkmatricula, data)
                            Else
                                DiasAsMatriculasSituacao(pkmatricula).Add(pkoferta & "#" & CStr(row("DataSituacao")))
                            End If
                        End If
                    End If
                End If
            End If

        Next

        ' Selects the group's numbered summaries (SumarioNaoNumerado null or 0), grouped so each
        ' summary appears once with its shift, date, module assignment and start/end times. The
        ' WHERE and GROUP BY text is appended after BuildSqlStatement, so each fragment must keep
        ' its surrounding spaces. IDTurma is passed as a parameter, while Ano and the month list
        ' are concatenated as integers.
        Dim sql As String = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario,
                                      ProfessorSumario.Columns.Fk_OfertaTurno,
                                      ProfessorSumario.Columns.DataSumario,
                                      ProfessorSumario.Columns.Fk_DistribuicaoModulo,
                                      ProfessorSumario.Columns.HoraInicio,
                                      ProfessorSumario.Columns.HoraFim).From(ProfessorSumario.Schema).BuildSqlStatement()

        sql &= "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "
        sql &= "AND (ISNULL(" & ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName & ", 0) = 0) "
        If Not IncluirSumariosFCTNormais Then
            ' Discipline 323 is dropped unless IncluirSumariosFCTNormais is set. The absence query
            ' applies the same rule through the curriculum matrix's discipline.
            sql &= "AND (" & ProfessorSumario.Columns.Fk_Disciplina & " <> 323) "
        End If
        If Ano <> 0 Then
            sql &= "AND (YEAR(" & ProfessorSumario.Columns.DataSumario & ") =  " & Ano & ") "
        End If
        ' Both branches that set Mes also fill MesesDoCiclo, so BuildIN never receives an empty
        ' list here.
        If Mes <> 0 OrElse MesesDoCiclo.Count > 0 Then
            sql &= "AND (MONTH(" & ProfessorSumario.Columns.DataSumario & ") IN  " & UtilService.BuildIN(MesesDoCiclo, "") & ") "
        End If
        sql &= "GROUP BY " & ProfessorSumario.Columns.Pk_ProfessorSumario & ", " & ProfessorSumario.Columns.Fk_OfertaTurno & ", " & ProfessorSumario.Columns.DataSumario & ", " & ProfessorSumario.Columns.Fk_DistribuicaoModulo & ", " & ProfessorSumario.Columns.HoraInicio & ", " & ProfessorSumario.Columns.HoraFim

        ' The query runs on the default connection of the "SubSonicProvider" data provider.
        Dim ActivitiesByTurma As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, _
                                                   sql, _
                                                   GalmelioMais.Core.SQL.Parameter(Of Integer)("IDTurma", IDTurma))

        ' Both lookups are keyed by enrolment and hold tuples whose Item1 is a module assignment
        ' ID and whose Item3 is a date compared with the day. A summary whose assignment has an
        ' Item3 before the day is not counted. The first lookup applies to every summary; the
        ' second only to summaries with shift 0.
        Dim DictModulosAlunos = (New ModuloService).GetListaAlunosComModulos_EF_NF(ActivitiesByTurma.Distinct("Fk_DistribuicaoModulo").ToList)
        Dim DictModulosAlunosAltaDMDtFim = (New ModuloService).GetListaAlunosDistribuicaoModulos_NF(ActivitiesByTurma.Distinct("Fk_DistribuicaoModulo").ToList)

        ' Selects absence rows of types 1, 3 and 4, each carrying the enrolment, the enrolment
        ' line's situation and situation date, and the slot's start/end times. Both day paths
        ' filter this table in memory by enrolment and date rather than querying per day.
        Dim sqlFaltas As String = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
                 LinhaMatricula.Columns.Fk_Matricula,
                 LinhaMatriculaFaltum.Columns.DataFalta,
                 LinhaMatricula.Columns.Fk_SituacaoMatricula,
                 LinhaMatricula.Columns.DataSituacao,
                 TempoTipoFaltum.Columns.HoraInicio,
                 TempoTipoFaltum.Columns.HoraTermo).From(LinhaMatriculaFaltum.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
 .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
 .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
 .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement

        sqlFaltas &= "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " = @IDTurma) AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4)) "
        If Not IncluirSumariosFCTNormais Then
            sqlFaltas &= "AND (" & MatrizCurricular.Columns.Fk_Disciplina & " <> 323) "
        End If
        If Ano <> 0 Then
            sqlFaltas &= "AND (YEAR(" & LinhaMatriculaFaltum.Columns.DataFalta & ") =  " & Ano & ") "
        End If
        If Mes <> 0 OrElse MesesDoCiclo.Count > 0 Then
            sqlFaltas &= "AND (MONTH(" & LinhaMatriculaFaltum.Columns.DataFalta & ") IN  " & UtilService.BuildIN(MesesDoCiclo, "") & ") "
        End If
        ' Tempo is grouped but not selected, so one absence line yields one row per distinct Tempo
        ' value, and each such row counts as one absence.
        sqlFaltas &= "GROUP BY " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta & ", " & LinhaMatricula.Columns.Fk_Matricula & ", " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & TempoTipoFaltum.Columns.Tempo & ", " & LinhaMatricula.Columns.Fk_SituacaoMatricula & ", " & LinhaMatricula.Columns.DataSituacao & ", " & TempoTipoFaltum.Columns.HoraInicio & ", " & TempoTipoFaltum.Columns.HoraTermo

        Dim FaltasPossiveisTableToIgnore As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString,
                                                              sqlFaltas,
                                                              GalmelioMais.Core.SQL.Parameter(Of Integer)("IDTurma", IDTurma))

        ' Stays empty unless recovery is included. In that case Planos is an empty list and every
        ' recovery sum below adds nothing.
        Dim DictPlanosRecuperadas As New Dictionary(Of Integer, List(Of DALDTOs.DTOMedidasCorretRecupSumariosFaltas))
        If IncluirFaltasRecuperadas Then
            ' Plans are fetched for every student of the group, including those the filter list
            ' will skip.
            DictPlanosRecuperadas = (New EstatutoAlunoService).GetFaltasSumariosRecuperou_ParaImpressao(Aluno.Select(Function(x) x.IDMatricula).ToList)
        End If

        ' For each student, ListaTotalAlunoDias gets one value per ListaDias entry, in order.
        ' valortotalaluno sums the unrounded day values, and DiasAReceber counts days that
        ' qualify.
        For Each alunoincomp In Aluno
            Dim ListaTotalAlunoDias As New List(Of Double)
            Dim valortotalaluno As Double = 0
            Dim DiasAReceber As Integer = 0
            Dim keymatric = alunoincomp.IDMatricula
            Dim Planos As New List(Of DALDTOs.DTOMedidasCorretRecupSumariosFaltas)

            If DictPlanosRecuperadas.ContainsKey(keymatric) Then
                Planos = DictPlanosRecuperadas(keymatric)
            End If
            If ListaPKsMatriculas.Count > 0 Then
                If Not ListaPKsMatriculas.Contains(keymatric) Then Continue For
            End If
            ' Students for whom CheckMostraAlunoParaImpressoes returns False get no row at all.
            If Not MatSer.CheckMostraAlunoParaImpressoes(Nothing, keymatric) Then
                Continue For
            End If


            ' Maps date to this student's FCT hours, gathered month by month from MesesDoCiclo.
            ' Keys are date-only, so they match dia. Dictionary.Add throws if two months return
            ' the same date.
            Dim TotalDiasHorasFCT As New Dictionary(Of Date, Double)
            If IncluirHorasFCT Then

                For indexfct As Integer = 0 To MesesDoCiclo.Count - 1
                    Dim vartotdias = fctserv.DaTotalHorasFrequentadasFCTAluno_MesAno(alunoincomp.FK_Aluno, IDTurma, Ano, MesesDoCiclo(indexfct))
                    For Each d In vartotdias.Keys
                        TotalDiasHorasFCT.Add(d.Date, vartotdias(d))
                    Next
                Next
            End If
            ' A student with an enrolment-wide situation date takes the service path for every
            ' day. Everyone else is valued from summaries and absences.
            If DictionaryDataSituacao.ContainsKey(keymatric) Then
                TemSituacao = True
                DataSituacao = DictionaryDataSituacao(keymatric)
            Else
                TemSituacao = False
            End If

            ' Loaded only to read DataMatricula for the summary path.
            Dim mat As New Matricula(keymatric)


            ' The per-day accumulators start at zero. A TimeSpan set to Nothing is TimeSpan.Zero,
            ' and the Boolean assigned 0 is False.
            For indexdias As Integer = 0 To ListaDias.Count - 1
                Dim TotalSumarios As Integer = 0
                Dim TotalTemposDia As Integer = 0
                Dim TotalMinutos As Double = 0
                Dim TotalFaltasDia As Integer = 0
                Dim TempoPorExtensoInvalido As Boolean = 0
                Dim TotalAulasDadasTimeSpan As TimeSpan = Nothing
                Dim TotalFaltasTimeSpan As TimeSpan = Nothing
                Dim TotalAulasDadasEPerdidasTimeSpan As TimeSpan = Nothing


                ' A "0" entry is a placeholder column: it contributes 0 to the totals and never
                ' counts toward DisAReceber.
                If ListaDias(indexdias) = "0" Then
                    ListaTotalAlunoDias.Add(0)
                    Continue For
                End If
                Dim dia As Date = Date.MinValue

                ' In date-list mode the entry is parsed as a date. Otherwise it is a day number
                ' within Mes/Ano, and a day that does not exist in that month makes the Date
                ' constructor throw. The zero padding has no effect because the string is
                ' converted back with CInt.
                If IsMes Then

                    dia = UtilService.CDateMinha(ListaDias(indexdias)).Date
                Else
                    Dim StrDia As String = ""
                    If CInt(ListaDias(indexdias)) < 10 Then
                        StrDia = "0" & ListaDias(indexdias)
                    Else
                        StrDia = ListaDias(indexdias)
                    End If
                    dia = New Date(Ano, Mes, CInt(StrDia)).Date
                End If

                If TemSituacao Then

                    ' The service returns a slot count and a duration for the day, given
                    ' DataSituacao and the module lookup. A count of -1 leaves slots at 0 and the
                    ' duration unset, so the day is worth 0 before FCT hours.
                    Dim TotalEHorasFaltasAluno As Tuple(Of Integer, TimeSpan) = FSRV.DaTotalTemposEHorasFaltasAlunoAM_EF_TR_MT(keymatric, dia, dia, DataSituacao, 0, IDTurma, DictModulosAlunos, IncluirSumariosFCTNormais, pkSituacaoMatriculaAnuladaPorFaltas)
                    TotalFaltasDia = TotalEHorasFaltasAluno.Item1
                    TotalFaltasTimeSpan = TotalEHorasFaltasAluno.Item2
                    If TotalFaltasDia = -1 Then
                        TotalTemposDia = 0
                    Else
                        TotalTemposDia = TotalFaltasDia
                        TotalAulasDadasEPerdidasTimeSpan = TotalFaltasTimeSpan
                    End If

                    ' With a threshold set, the day's absences are recounted from the absence
                    ' table. A row counts if its enrolment line is in situation 1, has no
                    ' situation date, or the day is before that date. Example: threshold 3, three
                    ' counted absences and one recovered summary gives 2, so the day stays valid.
                    If NumeroFaltasPerdeDireitoSubsidio <> 0 Then
                        Dim FaltasContarParaDireito As Integer = 0
                        Dim FaltasContarParaDireitoTimeSpan As TimeSpan = Nothing
                        Dim FaltasPossiveis = FaltasPossiveisTableToIgnore.Select("Fk_Matricula = " & keymatric & "")
                        For Each falta In FaltasPossiveis
                            If Not dia = falta.Try(Of Date)("DataFalta", New Date(1900, 1, 1)).Date Then
                                Continue For
                            End If
                            Dim FaltasPossiveisTimeSpan = US.CalculaDiferencaEntreHoras(falta.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), falta.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                            If CInt(falta("Fk_SituacaoMatricula")) <> 1 AndAlso Not falta("DataSituacao") Is DBNull.Value Then
                                If dia < falta.Try(Of Date)("DataSituacao", New Date(1900, 1, 1)).Date Then
                                    FaltasContarParaDireito += 1
                                    FaltasContarParaDireitoTimeSpan += FaltasPossiveisTimeSpan
                                End If
                            Else
                                FaltasContarParaDireito += 1
                                FaltasContarParaDireitoTimeSpan += FaltasPossiveisTimeSpan
                            End If
                        Next

                        ' Recovered summaries on this day lower the absence count used for the
                        ' threshold. Unless the service returned -1, they also raise the day's
                        ' slots and duration.
                        If IncluirFaltasRecuperadas Then
                            Dim TotSumariosQueRecuperaram As Integer = 0
                            Dim TotSumariosQueRecuperaramTimeSpan As TimeSpan = Nothing

                            For Each rec In Planos.Where(Function(x) x._DataSumarioDate.Date = dia.Date)

                                TotSumariosQueRecuperaram += 1
                                TotSumariosQueRecuperaramTimeSpan += US.CalculaDiferencaEntreHoras(rec._DataInicioSumario, rec._DataFimSumario)

                            Next
                            FaltasContarParaDireito -= TotSumariosQueRecuperaram
                            FaltasContarParaDireitoTimeSpan -= TotSumariosQueRecuperaramTimeSpan
                            If TotalFaltasDia <> -1 Then
                                TotalTemposDia += TotSumariosQueRecuperaram
                                TotalAulasDadasEPerdidasTimeSpan += TotSumariosQueRecuperaramTimeSpan
                            End If

                        End If
                        If FaltasContarParaDireito >= NumeroFaltasPerdeDireitoSubsidio Then
                            TempoPorExtensoInvalido = True
                        End If


                    Else
                        ' Without a threshold, recovered summaries only add to slots and duration,
                        ' and only when the service did not return -1.
                        If IncluirFaltasRecuperadas Then

                            If Not TotalFaltasDia = -1 Then

                                Dim TotSumariosQueRecuperaram As Integer = 0
                                Dim TotSumariosQueRecuperaramTimeSpan As TimeSpan = Nothing
                                For Each rec In Planos.Where(Function(x) x._DataSumarioDate.Date = dia.Date)

                                    TotSumariosQueRecuperaram += 1

                                    TotSumariosQueRecuperaramTimeSpan += US.CalculaDiferencaEntreHoras(rec._DataInicioSumario, rec._DataFimSumario)
                                Next
                                TotalTemposDia += TotSumariosQueRecuperaram
                                TotalAulasDadasEPerdidasTimeSpan += TotSumariosQueRecuperaramTimeSpan
                            End If
                        End If


                    End If

                    ' SumariosPorHoraInicioFim chooses hours from the TimeSpan (90 minutes gives
                    ' 1.5). Otherwise the value is slots times
                    ' ValorFormulaParaMinutosTempoLectivo, e.g. 4 slots × 0.75 = 3.
                    If SumariosPorHoraInicioFim Then
                        TotalMinutos = TotalAulasDadasEPerdidasTimeSpan.TotalHours
                    Else
                        TotalMinutos = TotalTemposDia * ValorFormulaParaMinutosTempoLectivo
                    End If
                Else
                    ' A student with no shown shifts counts no summaries, so the day's value comes
                    ' only from the absence and recovery sums below.
                    If DiasAsMatriculasMostrar.ContainsKey(keymatric) Then

                        ' Without an enrolment date, DataintervaloMatr equals the day itself, so
                        ' the enrolment-date check never skips anything.
                        Dim DataintervaloMatr As Date = dia
                        If mat.DataMatriculaHasValue Then
                            DataintervaloMatr = mat.DataMatricula
                        End If
                        ' Every summary of the group is scanned for each student and day, and only
                        ' those dated on this day are considered.
                        For Each dr As DataRow In ActivitiesByTurma.Rows


                            If dia.Date = dr.Try(Of Date)("DataSumario", New Date(1900, 1, 1)).Date Then

                                If dia < DataintervaloMatr Then Continue For

                                ' A summary whose module assignment for this student has an Item3
                                ' before the day is skipped, whatever its shift.
                                If DictModulosAlunos.ContainsKey(alunoincomp.IDMatricula) Then
                                    Dim IDDistMod As Integer = dr.Try("Fk_DistribuicaoModulo", 0)
                                    If DictModulosAlunos(alunoincomp.IDMatricula).Exists(Function(x) x.Item1 = IDDistMod) Then
                                        If DictModulosAlunos(alunoincomp.IDMatricula).FirstOrDefault(Function(x) x.Item1 = IDDistMod).Item3 < dia Then
                                            Continue For
                                        End If
                                    End If
                                End If

                                Dim dataT = US.CalculaDiferencaEntreHoras(dr.Try(Of String)(ProfessorSumario.Columns.HoraInicio, "00:00"), dr.Try(Of String)(ProfessorSumario.Columns.HoraFim, "00:00"))

                                ' With per-shift cutoffs, a summary in a cut-off shift counts only
                                ' on days before that shift's date. If several cutoffs share a
                                ' shift, each one that passes adds the summary again. Summaries in
                                ' shifts with no cutoff fall through to the shown-shift rule
                                ' below.
                                If DiasAsMatriculasSituacao.ContainsKey(keymatric) Then
                                    Dim TrueFound As Boolean = False
                                    For counts As Integer = 0 To DiasAsMatriculasSituacao(keymatric).Count - 1
                                        Dim strsituacao As String() = Split(DiasAsMatriculasSituacao(keymatric)(counts), "#")
                                        If CInt(dr("FK_OfertaTurno")) = CInt(strsituacao(0)) Then
                                            TrueFound = True
                                            If dia < UtilService.CDateMinha(strsituacao(1)) Then
                                                TotalSumarios += 1
                                                TotalAulasDadasTimeSpan += dataT
                                            End If
                                        End If
                                    Next
                                    ' A summary in shift 0 or in a shown shift counts. Shift 0
                                    ' summaries are also dropped when the second module lookup
                                    ' gives their assignment an Item3 before the day. Both inner
                                    ' branches add the same amounts.
                                    If Not TrueFound And (CInt(dr("FK_OfertaTurno")) = 0 Or DiasAsMatriculasMostrar(keymatric).Contains(CInt(dr("FK_OfertaTurno")))) Then
                                        If dr.Try(Of Integer)("FK_OfertaTurno", 0) = 0 Then

                                            If DictModulosAlunosAltaDMDtFim.ContainsKey(alunoincomp.IDMatricula) Then
                                                Dim IDDistMod As Integer = dr.Try("Fk_DistribuicaoModulo", 0)

                                                If DictModulosAlunosAltaDMDtFim(alunoincomp.IDMatricula).Exists(Function(x) x.Item1 = IDDistMod) Then
                                                    If DictModulosAlunosAltaDMDtFim(alunoincomp.IDMatricula).FirstOrDefault(Function(x) x.Item1 = IDDistMod).Item3 < dia Then
                                                        Continue For
                                                    End If
                                                End If
                                            End If

                                            TotalSumarios += 1
                                            TotalAulasDadasTimeSpan += dataT
                                        Else
                                            TotalSumarios += 1
                                            TotalAulasDadasTimeSpan += dataT
                                        End If
                                    End If


                                Else
                                    ' Applies the same shown-shift rule to students without
                                    ' per-shift cutoffs.
                                    If CInt(dr("FK_OfertaTurno")) = 0 Or DiasAsMatriculasMostrar(keymatric).Contains(CInt(dr("FK_OfertaTurno"))) Then
                                        If dr.Try(Of Integer)("FK_OfertaTurno", 0) = 0 Then

                                            If DictModulosAlunosAltaDMDtFim.ContainsKey(alunoincomp.IDMatricula) Then
                                                Dim IDDistMod As Integer = dr.Try("Fk_DistribuicaoModulo", 0)

                                                If DictModulosAlunosAltaDMDtFim(alunoincomp.IDMatricula).Exists(Function(x) x.Item1 = IDDistMod) Then
                                                    If DictModulosAlunosAltaDMDtFim(alunoincomp.IDMatricula).FirstOrDefault(Function(x) x.Item1 = IDDistMod).Item3 < dia Then
                                                        Continue For
                                                    End If
                                                End If
                                            End If

                                            TotalSumarios += 1
                                            TotalAulasDadasTimeSpan += dataT
                                        Else
                                            TotalSumarios += 1
                                            TotalAulasDadasTimeSpan += dataT
                                        End If
                                    End If
                                End If

                            End If
                        Next
                    End If

                    ' A row counts as an absence unless its enrolment line is outside situation 1,
                    ' has a situation date, and the day is on or after that date.
                    For Each row In FaltasPossiveisTableToIgnore.Select("Fk_Matricula = " & keymatric & "")
                        If dia.Date = row.Try(Of Date)("DataFalta", New Date(1900, 1, 1)).Date Then
                            Dim tempoporExtensao = US.CalculaDiferencaEntreHoras(row.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), row.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                            If Not row.Try(Of Integer)("Fk_SituacaoMatricula", 0) = 1 And Not row("DataSituacao") Is DBNull.Value Then
                                If dia.Date < row.Try(Of Date)("DataSituacao", New Date(1900, 1, 1)).Date Then
                                    TotalFaltasDia += 1
                                    TotalFaltasTimeSpan += tempoporExtensao
                                End If
                            Else
                                TotalFaltasDia += 1
                                TotalFaltasTimeSpan += tempoporExtensao
                            End If

                        End If
                    Next
                    ' Recovered summaries are subtracted from absences before the threshold check,
                    ' so recovery can bring a day back under NumeroFaltasPerdeDireitoSubsidio.
                    If IncluirFaltasRecuperadas Then

                        Dim TotSumariosQueRecuperaram As Integer = 0
                        Dim TotSumariosQueRecuperaramTimeSpan As TimeSpan = Nothing

                        For Each rec In Planos.Where(Function(x) x._DataSumarioDate.Date = dia.Date)

                            TotSumariosQueRecuperaram += 1
                            TotSumariosQueRecuperaramTimeSpan += US.CalculaDiferencaEntreHoras(rec._DataInicioSumario, rec._DataFimSumario)
                        Next
                        TotalFaltasDia -= TotSumariosQueRecuperaram
                        TotalFaltasTimeSpan -= TotSumariosQueRecuperaramTimeSpan
                    End If
                    ' Attended slots are summaries minus net absences. For example, 5 summaries, 2
                    ' absences and 1 recovered give 5 − (2 − 1) = 4. The duration is derived the
                    ' same way from the TimeSpans.
                    TotalTemposDia = TotalSumarios - TotalFaltasDia
                    TotalAulasDadasEPerdidasTimeSpan = TotalAulasDadasTimeSpan - TotalFaltasTimeSpan

                    ' This threshold uses the absence count already reduced by recovery. A
                    ' threshold of 0 never invalidates a day.
                    If NumeroFaltasPerdeDireitoSubsidio <> 0 Then
                        If TotalFaltasDia >= NumeroFaltasPerdeDireitoSubsidio Then
                            TempoPorExtensoInvalido = True
                        End If
                    End If
                    If SumariosPorHoraInicioFim Then
                        TotalMinutos = TotalAulasDadasEPerdidasTimeSpan.TotalHours
                    Else
                        TotalMinutos = TotalTemposDia * ValorFormulaParaMinutosTempoLectivo
                    End If
                End If
                ' FCT hours for the day are added after either path without conversion, so they
                ' join the value in whichever unit was chosen.
                If IncluirHorasFCT Then
                    If TotalDiasHorasFCT.ContainsKey(dia) Then
                        TotalMinutos = TotalMinutos + TotalDiasHorasFCT(dia)
                    End If
                End If
                ' The column value is rounded to 2 decimals, but the MinimoHoras check and the
                ' running total both use the unrounded value.
                ListaTotalAlunoDias.Add(Math.Round(TotalMinutos, 2))

                ' DiasAReceber counts days that reach MinimoHoras and are not invalid. It is
                ' written to DisAReceber.
                If TotalMinutos >= MinimoHoras Then
                    If Not TempoPorExtensoInvalido Then
                        DiasAReceber += 1
                    End If
                End If

                valortotalaluno = valortotalaluno + TotalMinutos

            Next
            ' Total is rounded once from the unrounded sum, so it can differ from adding the
            ' rounded columns. Three days of 1.333 each show 1.33, yet Total is 4 (3.999 rounded).
            Dim TotalTUDO As Double = Math.Round(valortotalaluno, 2)
            ' Values are positional in the column order defined above. IDAluno receives FK_Aluno
            ' rather than the enrolment ID, and the Integer DiasAReceber is stored in a Double
            ' column.
            Table.Rows.Add(alunoincomp.FK_Aluno, alunoincomp.NomeAluno, ListaTotalAlunoDias(0), ListaTotalAlunoDias(1), ListaTotalAlunoDias(2), ListaTotalAlunoDias(3), ListaTotalAlunoDias(4), ListaTotalAlunoDias(5), ListaTotalAlunoDias(6), ListaTotalAlunoDias(7), ListaTotalAlunoDias(8), ListaTotalAlunoDias(9), ListaTotalAlunoDias(10), ListaTotalAlunoDias(11),
                           ListaTotalAlunoDias(12), ListaTotalAlunoDias(13), ListaTotalAlunoDias(14), ListaTotalAlunoDias(15), ListaTotalAlunoDias(16), ListaTotalAlunoDias(17), ListaTotalAlunoDias(18), ListaTotalAlunoDias(19), ListaTotalAlunoDias(20), ListaTotalAlunoDias(21), ListaTotalAlunoDias(22), TotalTUDO, DiasAReceber, alunoincomp.Processo, alunoincomp.NumOrdem, valortotalaluno)

        Next
        Return Table

    End Function

End Class
End Namespace
