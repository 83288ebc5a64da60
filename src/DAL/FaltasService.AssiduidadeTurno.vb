' Works out, for each requested enrolment-module line, how much of a module's teaching load a
' student attended and whether their absences pass the year's limit. For course offers whose first
' year is at or after the given threshold, the work goes to FaltasServiceNew. Otherwise the date
' range comes from the academic years of the course offer, and the summaries, enrolment lines,
' absences and recovery records are each loaded once. A per-line loop then filters those in-memory
' sets. Attendance is measured either in hours, from summary start and end times, or in counts of
' summaries, depending on SumariosPorHoraInicioFim.
Imports InovarMaisWCFServices.DAL
Imports InovarMaisWCFServices.DALCaching
Imports UpdatesProfissional
Imports BriteRix.DALCaching
Imports BriteRix.DALDTOs
Imports InovarDal.Models
Imports InovarDal
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Strings
Imports GalmelioMais.Core.Extensions
Imports InovarUpdater.API

Namespace DAL

    Partial Public Class FaltasService

        ''' <summary>
        ''' Returns one DTO per entry of ListaPKLMatricModulo, in the same order, or an empty list
        ''' when the computed date range is inverted. FKComponenteFormacao and FKMatriz may be
        ''' passed as 0, in which case they are looked up from FKOfertaTurno.
        ''' </summary>
        Public Function GetAssiduidadeMatriculaModulos(IDEscola As Integer, FKTurma As Integer, FKDisciplina As Integer, FKOfertaTurno As Integer, FKModulo As Integer, OrdemNaturalModulos As Boolean, _
                                                SumariosPorHoraInicioFim As Boolean, ListaPKLMatricModulo As List(Of Integer), _
                                                TipoMXPortaria235 As UtilService.TipoConfigMXPortaria235, JuntarFaltasFJAsterisco As Boolean, _
                                                FKComponenteFormacao As Integer, FKMatriz As Integer, FaltasPorAnoLetivo As Boolean, AnoLectParaPortaria235 As Integer) As List(Of DTOAssiduidadeMatriculaModulo)

            Dim ServicoUtil As New UtilService
            Dim ServicoCurso As New CursoService
            Dim ServicoEstatutoAluno As New EstatutoAlunoService
            Dim ServicoModulo As New ModuloService
            Dim ServicoTurma As New TurmaService

            '########################
            '###### VERIFICA ANO ####
            '########################
            Dim servTurmaWeb As New TurmaWebService
            ' The first year of the course offer decides which path runs. When it is at or after
            ' AnoLectParaPortaria235, the method delegates to FaltasServiceNew and returns its
            ' result.
            Dim AnoInicialCurso As Integer = servTurmaWeb.GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(0, 0, FKTurma)
            If AnoInicialCurso >= AnoLectParaPortaria235 Then
                Dim ServicoFaltas As New FaltasServiceNew

                ' The two delegated cases differ only in the boolean argument. A TipoMXPortaria235
                ' value matching neither case falls through to the calculation below, even when
                ' the year check passed.
                Select Case TipoMXPortaria235
                    Case UtilService.TipoConfigMXPortaria235.FaltasPorCurso
                        Return ServicoFaltas.GetAssiduidadeMatriculaDisciplina(IDEscola, FKTurma, FKDisciplina, FKOfertaTurno, OrdemNaturalModulos, FKModulo, ListaPKLMatricModulo, False, SumariosPorHoraInicioFim, FKComponenteFormacao, FKMatriz)
                    Case UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                        Return ServicoFaltas.GetAssiduidadeMatriculaDisciplina(IDEscola, FKTurma, FKDisciplina, FKOfertaTurno, OrdemNaturalModulos, FKModulo, ListaPKLMatricModulo, True, SumariosPorHoraInicioFim, FKComponenteFormacao, FKMatriz)
                End Select
            End If


            Dim Dt As New DataTable
            Dim dtResult As New List(Of DTOAssiduidadeMatriculaModulo)
            Dim Turma As New Turma(FKTurma)
            Dim SQL As String = ""


            ' The academic year is looked up by the turma's year. It supplies the P3 start date
            ' used later and the absence limit.
            Dim AnoLectivo As New AnoLectivo(AnoLectivo.Columns.Ano, Turma.AnoLectivo)
            Dim DataInicio As Date = Date.Now.Date
            Dim DataFim As Date = Date.Now.Date
            Dim NumMinutosTempoLetivo As Double = 0
            Dim ValorMaximoFaltasParaNotas As Double = 0

            If AnoLectivo.NumMinutosTempoLetivoHasValue Then NumMinutosTempoLetivo = AnoLectivo.NumMinutosTempoLetivo
            ' A missing or zero value on the academic year defaults to 45.
            If NumMinutosTempoLetivo = 0 Then NumMinutosTempoLetivo = 45
            ' ValorMaximoFaltasParaNotas stays 0 when not set, which turns off the limit check
            ' near the end.
            If AnoLectivo.ValorMaximoFaltasParaNotasHasValue Then ValorMaximoFaltasParaNotas = AnoLectivo.ValorMaximoFaltasParaNotas

            ' Zero means "not supplied", so both values are resolved from the offer-turn before
            ' they are used in the queries and service calls below.
            If FKComponenteFormacao = 0 Then FKComponenteFormacao = ServicoCurso.DaIDComponenteFormacaoPelaOfertaTurno(FKOfertaTurno)
            If FKMatriz = 0 Then FKMatriz = ServicoCurso.DaIDMatrizCurricularPelaOfertaTurno(FKOfertaTurno)


            ' This list of turmas only scopes the recovery records loaded further down.
            Dim turmas As List(Of Integer) = New TurmaService().DaLista3TurmasCurso(FKTurma, IDEscola)

            ' Index 0 holds the load compared against hours and index 1 the load compared against
            ' counts of summaries. The method reads both and assumes the list has at least two
            ' entries.
            Dim CargaHorariaModulo As List(Of Double) = ServicoModulo.GetCargaHorariaModulo(FKTurma, FKModulo, FKDisciplina, FKComponenteFormacao)


            ' Takes the earliest P1 start over every academic year linked to a turma with the same
            ' course-offer number, so the range covers the whole course. A scalar subquery takes
            ' the latest P3 end over the same years. The HAVING clauses drop the row when no such
            ' year exists.
            SQL = "SELECT MIN(" & AnoLectivo.Columns.P1DataInicio & ") AS ValorInicio, "
            SQL &= "(SELECT MAX(" & AnoLectivo.Columns.P3DataFim & ") "
            SQL &= "FROM " & Tables.AnoLectivo & " INNER JOIN M_Turma ON " & Tables.AnoLectivo & "." & AnoLectivo.Columns.Ano & " = " & Tables.Turma & "." & Turma.Columns.AnoLectivo & " "
            SQL &= "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & Turma.NumeroOfertaCurso & ") "
            SQL &= "HAVING (NOT (MIN(" & AnoLectivo.Columns.P3DataFim & ") IS NULL))) AS ValorFim "
            SQL &= "FROM " & Tables.AnoLectivo & " INNER JOIN M_Turma ON " & Tables.AnoLectivo & "." & AnoLectivo.Columns.Ano & " = " & Tables.Turma & "." & Turma.Columns.AnoLectivo & " "
            SQL &= "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & Turma.NumeroOfertaCurso & ") "
            SQL &= "HAVING (NOT (MIN(" & AnoLectivo.Columns.P1DataInicio & ") IS NULL)) "

            Dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
            ' When no row comes back, both dates keep today's date, which gives a one-day range.
            For Each DR As DataRow In Dt.Rows
                If DR.Item("ValorInicio") IsNot DBNull.Value Then DataInicio = UtilService.CDateMinha(DR.Item("ValorInicio"))
                If DR.Item("ValorFim") IsNot DBNull.Value Then DataFim = UtilService.CDateMinha(DR.Item("ValorFim"))
            Next

            ' An inverted range gives an empty result before any further query runs.
            If DataInicio > DataFim Then
                Return dtResult
            End If

            ' StringPO is an SQL IN list of offer-turn keys for the discipline across the course
            ' offer. It filters summaries here and counts them later when grades are closed.
            Dim StringPO As String = UtilService.BuildIN(ServicoMatricula.getPKsOfertaTurno3AnosDisciplina(FKDisciplina, FKComponenteFormacao, Turma.NumeroOfertaCurso), "")

            ' DataNumerico is selected as a literal 0 so that the column exists and can be filled
            ' in memory. Summaries marked as not numbered are excluded, and the GROUP BY collapses
            ' duplicate rows that the joins would produce.
            SQL = "SELECT " & ProfessorSumario.Columns.Pk_ProfessorSumario & ", " & ProfessorSumario.Columns.Fk_DistribuicaoModulo & ", " & ProfessorSumario.Columns.Fk_OfertaTurno & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", " & ProfessorSumario.Columns.DataSumario & ", 0 AS DataNumerico, " & ProfessorSumario.Columns.HoraInicio & ", " & ProfessorSumario.Columns.HoraFim & " "
            SQL &= "FROM " & Tables.ProfessorSumario & " INNER JOIN " & Tables.Turma & " ON " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " "
            SQL &= "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " "
            SQL &= "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & Turma.NumeroOfertaCurso & ") AND (" & ProfessorSumario.Columns.Fk_Disciplina & " = @FKDisciplina) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & StringPO & ") AND (" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & " ) "

            SQL &= " AND (ISNULL(" & ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName & ",0) = 0) "

            SQL &= "GROUP BY " & ProfessorSumario.Columns.Pk_ProfessorSumario & ", " & ProfessorSumario.Columns.Fk_DistribuicaoModulo & ", " & ProfessorSumario.Columns.Fk_OfertaTurno & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", " & ProfessorSumario.Columns.DataSumario & ", " & ProfessorSumario.Columns.HoraInicio & ", " & ProfessorSumario.Columns.HoraFim & " "


            Dim dtSumarios As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter(Of Integer)("FKDisciplina", FKDisciplina))
            ' The column comes from a constant expression and can arrive read-only, so it is
            ' unlocked before the loop writes to it.
            dtSumarios.Columns("DataNumerico").ReadOnly = False

            For Each DR As DataRow In dtSumarios.Rows
                ' Each summary date is stored as the integer from ToSqlDate, which lets
                ' DataTable.Select compare it against DataOfertaTurnoEntrada.ToSqlDate. A missing
                ' date falls back to 1900-01-01 and so passes every lower-bound filter.
                DR.Item("DataNumerico") = CInt(GalmelioMais.Core.Extensions.Data.DataRows.Try(Of DateTime)(DR, ProfessorSumario.Columns.DataSumario, New DateTime(1900, 1, 1)).ToSqlDate())
            Next
            ' Committing the edits leaves the table with no pending changes, since it is only read
            ' from here on.
            dtSumarios.AcceptChanges()

            ' Loads the student, module code, designation and distribution for each requested
            ' enrolment-module line. Lines whose enrolment situation is 5 are left out.
            SQL = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & ", " & Matricula.Fk_AlunoColumn.QualifiedName & ", "
            SQL &= " " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", "
            SQL &= ModuloCurricular.DesignacaoColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.LinhaMatriculaModulo & " "
            SQL &= " Inner Join " & Tables.LinhaMatricula & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " "
            SQL &= "Inner Join " & Tables.Matricula & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " "
            SQL &= "Inner Join " & Tables.DistribuicaoModulo & " ON " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " "
            SQL &= "Inner Join " & Tables.ModuloCurricular & " ON " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
            SQL &= "WHERE (" & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaPKLMatricModulo, "") & ") And (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " <> 5) "
            Dim dtLinhaMatricula As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)


            Dim lsPKMatriculas As List(Of Integer) = DataTables.Distinct(dtLinhaMatricula, "FK_Matricula").ToList()
            Dim lsPKAlunos As List(Of Integer) = DataTables.Distinct(dtLinhaMatricula, "Fk_Aluno").ToList()
            ' A -1 placeholder keeps the key lists non-empty for the services that receive them.
            If lsPKMatriculas.Count = 0 Then lsPKMatriculas.Add(-1)
            If lsPKAlunos.Count = 0 Then lsPKAlunos.Add(-1)


            Dim DictDataInicioMatriculaAnoLetivo As New Dictionary(Of Integer, Date)
            Dim DictDataInicioMatriculaAno As New Dictionary(Of Integer, Date)

            ' The start-date dictionaries are keyed differently per branch. With
            ' FaltasPorAnoLetivo the first is keyed by enrolment-module line and the second by
            ' student. Otherwise the first is keyed by student.
            If FaltasPorAnoLetivo Then
                DictDataInicioMatriculaAnoLetivo = New MatriculaServiceNew().GetLinhaMatricModuloComDataMatricula(ListaPKLMatricModulo)
                DictDataInicioMatriculaAno = New MatriculaServiceNew().GetDataMatriculaAlunos(lsPKAlunos, FKTurma)
            Else
                ' The second argument is true when the turma's year is Ano._10ºAno.
                DictDataInicioMatriculaAnoLetivo = New MatriculaService().GetDataMatriculaInicioCurso(Turma.NumeroOfertaCurso, Turma.Fk_Ano = Ano._10ºAno)
            End If


            ' Absences for all the enrolments in the date range. The loop below filters this list
            ' by student and module.
            Dim Faltas As List(Of DTOFaltasAlunoDisciplinaDiscriminado) = DaListaFaltasAlunoDisciplinaDiscriminado(IDEscola, FKTurma, lsPKMatriculas, FKDisciplina, DataInicio, DataFim, False, FKComponenteFormacao, OrdemNaturalModulos, Turma.NumeroOfertaCurso, FKMatriz, JuntarFaltasFJAsterisco)

            ' Recovery and corrective-measure records for the course turmas and this matrix. These
            ' reduce the absence totals and can add time to the sessions.
            Dim lstFaltasSumRecup As List(Of DTOMedidasCorretRecupSumariosFaltas) = ServicoEstatutoAluno.GetFaltasSumariosRecuperou(turmas, (New Integer() {FKMatriz}).ToList())

            ' For each enrolment-module line, these give its offer-turn keys and, where one
            ' exists, the date of a grade situation that caps the summary count.
            Dim DictOfertaTurno As Dictionary(Of Integer, List(Of Integer)) = ServicoMatricula.getPKOfertaTurno(ListaPKLMatricModulo, FKTurma, FKMatriz, FKModulo)
            Dim DictNotasElimNaoTransicao As Dictionary(Of Integer, Date) = ServicoMatricula.GetLinhaMatricNotasComDataSituacaoNotX(ListaPKLMatricModulo)

            ' If a requested key has no row in dtLinhaMatricula, student and module stay 0. No
            ' absences then match, but a DTO is still added for that key.
            For index As Integer = 0 To ListaPKLMatricModulo.Count - 1
                Dim ID_DTO As String = ""
                Dim FkModuloCurricular_DTO As Integer = 0
                Dim Designacao As String = ""

                Dim FKDistribuicaoModulo As Integer = 0
                Dim Fk_Aluno As Integer = 0
                Dim FKLinhamatricModulo As Integer = ListaPKLMatricModulo(index)
                ' Only the first matching row is used.
                For Each DR As DataRow In dtLinhaMatricula.Select("Pk_LinhaMatriculaModulo = " & FKLinhamatricModulo & "")
                    Fk_Aluno = ServicoUtil.TryGetValue(Of Integer)(DR.Item("FK_Aluno"), 0)
                    ID_DTO = ServicoUtil.TryGetValue(Of String)(DR.Item("Codigo"), "")
                    FkModuloCurricular_DTO = ServicoUtil.TryGetValue(Of Integer)(DR.Item("PK_ModuloCurricular"), 0)
                    Designacao = ServicoUtil.TryGetValue(Of String)(DR.Item("Designacao"), "")
                    FKDistribuicaoModulo = ServicoUtil.TryGetValue(Of Integer)(DR.Item("PK_DistribuicaoModulo"), 0)
                    Exit For
                Next

                ' Two parallel tallies are kept: counts of absences (Integer) for the count mode
                ' and TimeSpans for the hours mode. The recovery deductions are split the same
                ' way.
                Dim FaltasComponente As Integer = 0
                Dim FaltasComponenteAbonadas As Integer = 0
                Dim tempoLectivoTotalFaltasInjustificadas As Integer = 0
                Dim tempoLectivoTotalFaltasJustificadas As Integer = 0
                Dim tempoLectivoTotalCorret As Integer = 0
                Dim TempoTotalFaltasRecup As Integer = 0

                Dim tempoFaltasComponente As TimeSpan = TimeSpan.Zero
                Dim tempoFaltasComponenteAbonadas As TimeSpan = TimeSpan.Zero
                Dim tempoTotalFaltasInjustificadas As TimeSpan = TimeSpan.Zero
                Dim tempoTotalFaltasJustificadas As TimeSpan = TimeSpan.Zero
                Dim tempoTotalCorret As TimeSpan = TimeSpan.Zero
                Dim TempoTotalFaltasRecupTime As TimeSpan = TimeSpan.Zero


                For Each DTOFalta As DTOFaltasAlunoDisciplinaDiscriminado In (From x In Faltas Where x.FK_Aluno = Fk_Aluno AndAlso x.PK_ModuloCurricular = FkModuloCurricular_DTO)

                    Dim PKLinhaMatriculaFalta As Integer = DTOFalta.PK_LinhaMatriculaFalta
                    Dim TipoFalta As Integer = DTOFalta.FK_TipoFalta
                    Dim TempoLectivo As Integer = CInt(DTOFalta.Tempo_Lectivo)
                    Dim HoraInicioFalta As String = DTOFalta.HoraInicio
                    Dim HoraFimFalta As String = DTOFalta.HoraFim

                    ' The duration of the absence itself, taken from its start and end times.
                    Dim TempoDiferencaHoras As TimeSpan = UtilService.CalculaDiferencaEntreHoras(DTOFalta.HoraInicio, DTOFalta.HoraFim)

                    ' Types 1, 3 and 4 feed the three tallies. Absences of any other type are
                    ' ignored in the totals.
                    Select Case DTOFalta.FK_TipoFalta
                        Case 1
                            tempoLectivoTotalFaltasInjustificadas += 1
                            tempoTotalFaltasInjustificadas += TempoDiferencaHoras
                        Case 3
                            tempoLectivoTotalCorret += 1
                            tempoTotalCorret += TempoDiferencaHoras
                        Case 4
                            tempoLectivoTotalFaltasJustificadas += 1
                            tempoTotalFaltasJustificadas += TempoDiferencaHoras
                    End Select


                    ' ----------------ADICIONA FALTAS DA MATRICULA ATUAL-------------------
                    If DTOFalta.PK_LinhaMatriculaFalta < 0 AndAlso DTOFalta.FK_TipoFalta = 4 Then
                        ' An absence with a negative line key and type 4 is also added to the
                        ' session side, so it adds to the attended base as well as to the
                        ' justified tally.
                        TempoTotalFaltasRecup += 1
                        TempoTotalFaltasRecupTime += TempoDiferencaHoras
                    End If

                    'FALTAS REPOSTAS
                    For Each DTOFaltasRecup As DTOMedidasCorretRecupSumariosFaltas In (From x In lstFaltasSumRecup Where x.FK_Aluno = Fk_Aluno AndAlso x.pkLinhafaltaRecuperou = PKLinhaMatriculaFalta)
                        ' Each recovery record linked by key to this absence takes one count off,
                        ' under the same type rules. Two linked records take off two.
                        Select Case TipoFalta
                            Case 1
                                FaltasComponente += 1
                            Case 4
                                FaltasComponenteAbonadas += 1
                        End Select
                    Next

                    'FALTAS QUE RECUP
                    For Each DTOFaltasRecup As DTOMedidasCorretRecupSumariosFaltas In (From x In lstFaltasSumRecup Where x.FK_Aluno = Fk_Aluno AndAlso x.FK_ModuloCurricular = FkModuloCurricular_DTO AndAlso x.FK_TipoFalta = TipoFalta AndAlso x.Tempo_Lectivo = TempoLectivo AndAlso x.HoraInicioFalta = HoraInicioFalta AndAlso x.HoraFimFalta = HoraFimFalta)
                        ' Records are matched on matching fields, not on a key. The time taken off
                        ' is the recovery session's own duration, not the absence's, so it can
                        ' differ from what was added for the absence.
                        TempoDiferencaHoras = UtilService.CalculaDiferencaEntreHoras(DTOFaltasRecup._DataInicioSumario, DTOFaltasRecup._DataFimSumario)
                        Select Case TipoFalta
                            Case 1
                                tempoFaltasComponente += TempoDiferencaHoras

                            Case 4
                                tempoFaltasComponenteAbonadas += TempoDiferencaHoras
                        End Select
                    Next
                Next


                ' Records for the student and module with no linked absence, where the offer-turn
                ' and module are not both set, and whose recovery start equals the summary start.
                ' Each adds one excused count and its session duration.
                For Each DTOFaltasRecup As DTOMedidasCorretRecupSumariosFaltas In (From x In lstFaltasSumRecup Where x.FK_Aluno = Fk_Aluno AndAlso x.FK_ModuloCurricular = FkModuloCurricular_DTO AndAlso Not (x.pkLinhafaltaRecuperou IsNot Nothing OrElse (x.FK_OfertaTurno IsNot Nothing AndAlso x.FK_ModuloCurricular IsNot Nothing)) AndAlso x.DataInicioSumarioFaltaRecup = x._DataInicioSumario)
                    FaltasComponenteAbonadas += 1
                    tempoFaltasComponenteAbonadas += UtilService.CalculaDiferencaEntreHoras(DTOFaltasRecup._DataInicioSumario, DTOFaltasRecup._DataFimSumario)
                Next


                ' Example: 3 unjustified + 2 justified + 1 corrective − 1 recovered − 0 excused = 5. The
                ' total can go negative. The percentage is then clamped, but the absence count is
                ' reported as it is.
                Dim TotalFaltasdadas As Integer = tempoLectivoTotalFaltasInjustificadas + tempoLectivoTotalFaltasJustificadas + tempoLectivoTotalCorret - FaltasComponente - FaltasComponenteAbonadas
                ' Hours counterpart of the count above. It can be negative in the same way.
                Dim TempoFaltasdadas As TimeSpan = tempoTotalFaltasInjustificadas + tempoTotalFaltasJustificadas + tempoTotalCorret - tempoFaltasComponente - tempoFaltasComponenteAbonadas
                Dim Percentagem As Double = 0


                ' The count-mode load is truncated to an integer here. The hours load at index 0
                ' is kept as Double.
                Dim CargaHoraria As Integer = CInt(CargaHorariaModulo(1))


                Dim TempoCargaHorario As Double = CargaHorariaModulo(0)


                ' Offer-turn 0 is always included, so summaries with no offer-turn count alongside
                ' those of the enrolment's own offer-turns.
                Dim ListaFKOTrecorrentes As New List(Of Integer)
                ListaFKOTrecorrentes.Add(0)
                If DictOfertaTurno.ContainsKey(FKLinhamatricModulo) Then ListaFKOTrecorrentes.AddRange(DictOfertaTurno(FKLinhamatricModulo))

                ' Sessions are counted only from this entry date on. Without a matching dictionary
                ' entry it stays today, and nearly all past summaries fall outside.
                Dim DataOfertaTurnoEntrada As Date = Date.Now.Date
                If FaltasPorAnoLetivo Then
                    If DictDataInicioMatriculaAnoLetivo.ContainsKey(FKLinhamatricModulo) Then DataOfertaTurnoEntrada = DictDataInicioMatriculaAnoLetivo(FKLinhamatricModulo).Date
                    ' A line-based entry date more than a month after P3 starts is replaced by the
                    ' student's own date, when there is one. For example, with P3 starting on 8
                    ' January the cut-off is 8 February, so a 1 March entry is replaced.
                    If AnoLectivo.P3DataInicioHasValue AndAlso DataOfertaTurnoEntrada > DateAdd(DateInterval.Month, 1, AnoLectivo.P3DataInicio).Date Then
                        If DictDataInicioMatriculaAno.ContainsKey(Fk_Aluno) Then DataOfertaTurnoEntrada = DictDataInicioMatriculaAno(Fk_Aluno)
                    End If
                Else
                    If DictDataInicioMatriculaAnoLetivo.ContainsKey(Fk_Aluno) Then DataOfertaTurnoEntrada = DictDataInicioMatriculaAnoLetivo(Fk_Aluno).Date
                End If

                If SumariosPorHoraInicioFim Then
                    Dim TempoMinutosSumarios As New TimeSpan
                    For Each DR As DataRow In dtSumarios.Select("FK_ModuloCurricular = " & FkModuloCurricular_DTO & " AND FK_OfertaTurno IN " & UtilService.BuildIN(ListaFKOTrecorrentes, "") & " AND DataNumerico >= " & DataOfertaTurnoEntrada.ToSqlDate & "")
                        ' A missing start or end time defaults to "00:00" on that side of the
                        ' difference.
                        TempoMinutosSumarios += UtilService.CalculaDiferencaEntreHoras(DR.Try(Of String)(ProfessorSumario.Columns.HoraInicio, "00:00"), DR.Try(Of String)(ProfessorSumario.Columns.HoraFim, "00:00"))
                    Next

                    ' The time of absences flagged above is added to the attended base, mirroring
                    ' the count mode.
                    If TempoTotalFaltasRecupTime.TotalHours > 0 Then
                        TempoMinutosSumarios += TempoTotalFaltasRecupTime
                    End If

                    If TempoCargaHorario <> 0 Then
                        ' Example: 30 h of sessions minus 4.5 h missed, over a 50 h load, gives
                        ' Floor(25.5 × 100 / 50) = 51. The result is clamped to 0–100, and a zero
                        ' load leaves it at 0.
                        Percentagem = Math.Floor((TempoMinutosSumarios - TempoFaltasdadas).TotalHours * 100 / TempoCargaHorario)
                        If Percentagem < 0 Then Percentagem = 0
                        If Percentagem > 100 Then Percentagem = 100
                    End If

                Else
                    ' Count mode. This first count is overwritten in both branches below.
                    Dim NumSumarios As Integer = dtSumarios.Select("FK_ModuloCurricular = " & FkModuloCurricular_DTO & " AND FK_OfertaTurno IN " & UtilService.BuildIN(ListaFKOTrecorrentes, "") & " AND DataNumerico >= " & DataOfertaTurnoEntrada.ToSqlDate & "").Length

                    Dim TemTurmaFechoNotas As Boolean = False
                    Dim DataFecho As Date = DataFim
                    ' A closing date for this line switches counting to the offer-turns in
                    ' StringPO and keeps only summaries up to that date.
                    If DictNotasElimNaoTransicao.ContainsKey(FKLinhamatricModulo) Then
                        TemTurmaFechoNotas = True
                        DataFecho = DictNotasElimNaoTransicao(FKLinhamatricModulo)
                    End If


                    If TemTurmaFechoNotas Then
                        NumSumarios = dtSumarios.Select("FK_ModuloCurricular = " & FkModuloCurricular_DTO & " AND FK_OfertaTurno IN " & StringPO & " AND DataNumerico >= " & DataOfertaTurnoEntrada.ToSqlDate & " AND DataNumerico <= " & DataFecho.ToSqlDate & "").Length
                    Else
                        NumSumarios = dtSumarios.Select("FK_ModuloCurricular = " & FkModuloCurricular_DTO & " AND FK_OfertaTurno IN " & UtilService.BuildIN(ListaFKOTrecorrentes, "") & " AND DataNumerico >= " & DataOfertaTurnoEntrada.ToSqlDate & "").Length
                    End If

                    ' Absences flagged earlier add one session each, matching the hours mode.
                    If TempoTotalFaltasRecup > 0 Then NumSumarios += TempoTotalFaltasRecup

                    If CargaHoraria <> 0 Then
                        ' Example: 40 summaries minus 5 absences, over a load of 60, gives
                        ' Floor(3500 / 60) = 58. The same clamping and zero-load rule apply.
                        Percentagem = Math.Floor((NumSumarios - TotalFaltasdadas) * 100 / CargaHoraria)
                        If Percentagem < 0 Then Percentagem = 0
                        If Percentagem > 100 Then Percentagem = 100
                    End If
                End If


                Dim UltrapassouValor As Boolean = False
                ' ValorMaximoFaltasParaNotas is read as a percentage of the load, rounded up. With
                ' a 50 h load and 10, the limit is 5 h, so 5.5 h of absence is over it. With a
                ' load of 33 it is Ceiling(3.3) = 4, and 4 absences are not over it.
                If ValorMaximoFaltasParaNotas <> 0 Then
                    Dim TotalFaltasPermitido As Double
                    Dim ValorFaltasDadas As Double
                    If SumariosPorHoraInicioFim Then
                        TotalFaltasPermitido = Math.Ceiling(CargaHorariaModulo(0) * (ValorMaximoFaltasParaNotas / 100))
                        ValorFaltasDadas = TempoFaltasdadas.TotalHours
                    Else
                        TotalFaltasPermitido = Math.Ceiling(CargaHorariaModulo(1) * (ValorMaximoFaltasParaNotas / 100))
                        ValorFaltasDadas = TotalFaltasdadas
                    End If
                    If ValorFaltasDadas > TotalFaltasPermitido Then
                        UltrapassouValor = True
                    End If
                End If

                ' In hours mode the absence figure is CInt of TotalHours, which rounds to the
                ' nearest integer with halves going to even. The display text appends "%" to the
                ' numeric percentage.
                dtResult.Add(New DTOAssiduidadeMatriculaModulo(Fk_Aluno, ListaPKLMatricModulo(index), FkModuloCurricular_DTO, ID_DTO, Designacao, CargaHorariaModulo(0), CargaHoraria, If(SumariosPorHoraInicioFim, CInt(TempoFaltasdadas.TotalHours), TotalFaltasdadas), Percentagem, Percentagem & "%", UltrapassouValor))

            Next


            ' One entry per requested line, in input order.
            Return dtResult

        End Function

    End Class

End Namespace
