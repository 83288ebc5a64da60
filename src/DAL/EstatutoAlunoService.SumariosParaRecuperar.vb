' Builds the list of absences and lesson summaries a student can use for a corrective or recovery
' measure in one curricular matrix, optionally across every year of the course. Three SQL strings
' are built and run first: existing summary–absence links, the student's absences of the chosen
' types, and the class summaries. The code then pairs each absence with a summary. A second pass
' adds summaries from GetQueryParaFaltasJAsterisco that are not yet listed, marked "J*". A third
' pass adds summaries that are linked to the measure being edited or met at the same time slot.
' When dtoMedida is given, entries already linked to that measure come back flagged, and entries
' linked to other measures are dropped.
Imports System.Security.Cryptography
Imports BriteRix.DALDTOs
Imports GalmelioDal.GalmelioDB.DAL
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports Data = GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.SQL
Imports UpdatesProfissional

Namespace DAL
    Partial Public Class EstatutoAlunoService

        Public Function GetFaltasSumariosParaRecuperar(ByVal FKMatricula As Integer, ByVal FKTurma As Integer, ByVal FKMatrizCurricular As Integer, ByVal dtoMedida As DTOMedidasCorretivasRecuperacao,
                                                       ByVal OrdemANQModulos As Boolean, ByVal TodosAnosDoCurso As Boolean, ByVal TipoFaltas As String) As List(Of DTOMedidasCorretRecupSumariosFaltas)
            Dim dtoListRecupMedidaCorretiva As New List(Of DTOMedidasCorretRecupSumariosFaltas)

            Dim utilServ As New UtilService
            Dim matriculaServ As New MatriculaService
            Dim servFaltas As New FaltasService
            ' An empty TipoFaltas defaults to the IN list of types 1 and 4. The loop below then
            ' accepts only digits, commas, parentheses and spaces, because the value is
            ' concatenated into SQL unquoted. For example, "(1, 4)" passes, while "(1);x" throws
            ' ArgumentException.
            If TipoFaltas = "" Then TipoFaltas = "(1, 4)"
            For Each ch As Char In TipoFaltas
                If Not ((ch >= "0"c AndAlso ch <= "9"c) OrElse ch = ","c OrElse ch = "("c OrElse ch = ")"c OrElse ch = " "c) Then
                    Throw New ArgumentException("TipoFaltas")
                End If
            Next

            ' Whether a measure exists decides two things later: absences and summaries are capped
            ' at the measure's date, and the existing links either exclude an entry outright or
            ' mark it as belonging to this measure.
            Dim IsNew As Boolean = dtoMedida Is Nothing

            Dim dtRecuperacao As New DataTable

            Dim listaTurmas As New List(Of Integer)
            Dim listaTurmas3Anos As New List(Of Integer)
            Dim listaOfertasTurnoAnosAnteriores As New List(Of Integer)
            Dim listaOfertasTurnoAnosAnterioresSumarios As New List(Of Integer)
            Dim ListTurmasSumarios As New List(Of Integer)

            ' The leading 0 makes the summary offering IN list also match summaries stored with
            ' offering 0. listaOfertaTurno below starts with 0 for the same reason.
            ListTurmasSumarios.Add(0)
            ' This is the student's offering for the matrix, and it is the base value for both
            ' offering lists used when matching summaries.
            Dim FK_OfertaTurno As Integer = matriculaServ.getPKOfertaTurno(FKMatricula, FKMatrizCurricular)
            Dim ListaOfertasConjuntas As New List(Of Integer)

            Dim LigacaoSumarioFalta As New Dictionary(Of Integer, Integer)

            Dim listaOfertaTurno As New List(Of Integer)
            listaOfertaTurno.AddRange(New Integer() {0, FK_OfertaTurno})

            Dim servTurmas As New TurmaService
            ' When the discipline is split into more than one turn, summaries from every turn
            ' become candidates. Otherwise only the student's own offering is used. For example,
            ' turns {10, 11} give ListTurmasSumarios = {0, 10, 11}, and a single turn gives {0,
            ' FK_OfertaTurno}.
            Dim turnos As List(Of Integer) = servTurmas.DaListaTurnosDisciplina(FKTurma, FKMatrizCurricular)
            If turnos.Count > 1 Then
                ListTurmasSumarios.AddRange(turnos)
            Else
                ListTurmasSumarios.Add(FK_OfertaTurno)
            End If
            If TodosAnosDoCurso Then
                Dim srvTurma As New TurmaService
                Dim srvMatricula As New MatriculaService

                ' In the multi-year case, listaTurmas holds the classes and listaTurmas3Anos holds
                ' enrolment keys. The latter is matched against Fk_Matricula in every query below.
                listaTurmas = srvTurma.DaLista3TurmasCurso(FKTurma, 1)
                listaTurmas3Anos = srvMatricula.getPKsMatricula3Anos(FKMatricula)

                Dim m As New Matricula(FKMatricula)
                Dim MC As New MatrizCurricular(FKMatrizCurricular)
                Dim T As New Turma(FKTurma)

                listaOfertasTurnoAnosAnteriores = srvMatricula.getPKsOfertaTurno3AnosAluno(MC.Fk_Disciplina, m.Fk_Aluno, T.NumeroOfertaCurso)
                ' The clone is taken before the turns are appended at the next step. As a result,
                ' the list passed to GetQueryParaFaltasJAsterisco holds only the previous-years
                ' offerings, while listaOfertasTurnoAnosAnteriores also carries the turns for the
                ' summary query.
                listaOfertasTurnoAnosAnterioresSumarios = Objects.DeepClone(listaOfertasTurnoAnosAnteriores)

                listaOfertaTurno.AddRange(listaOfertasTurnoAnosAnteriores)
                If turnos.Count > 1 Then
                    listaOfertasTurnoAnosAnteriores.AddRange(turnos)

                End If
            Else
                ' In the single-year case, the J* query receives a copy of {0, FK_OfertaTurno}.
                listaOfertasTurnoAnosAnterioresSumarios = Objects.DeepClone(listaOfertaTurno)
            End If



            Dim sql As String = ""
            ' This is a subquery that selects the recovery-test keys belonging to the student's
            ' enrolment (or all course-year enrolments) for this matrix. It is embedded in
            ' sqlRecuperacaoCorretiva.
            Dim sqlRecuperacao As String = "SELECT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & " "
            sqlRecuperacao &= "FROM " & Tables.EstatutoAlunoProvasRecuperacao & " "
            If TodosAnosDoCurso Then
                sqlRecuperacao &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " IN " & UtilService.BuildIN(listaTurmas3Anos, "") & ") "
                sqlRecuperacao &= "AND ( " & EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
            Else
                sqlRecuperacao &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " = " & FKMatricula & ") "
                sqlRecuperacao &= "AND ( " & EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
            End If

            ' This is the same subquery shape for corrective-measure keys. Both subqueries feed
            ' the OR filter on the link table.
            Dim sqlMC As String = "SELECT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & " "
            sqlMC &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " "
            If TodosAnosDoCurso Then
                sqlMC &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " IN " & UtilService.BuildIN(listaTurmas3Anos, "") & ") "
                sqlMC &= "AND ( " & EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
            Else
                sqlMC &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " = " & FKMatricula & ") "
                sqlMC &= "AND ( " & EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
            End If


            ' Loads every summary–absence link that belongs to any corrective measure or recovery
            ' test of the student in this matrix. It is loaded once into dtRecuperacao and then
            ' filtered in memory with Select throughout the method.
            Dim sqlRecuperacaoCorretiva As String = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva,
                                                                EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                                                                EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario,
                                                                EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta).From(EstatutoAlunoSumarioRecupera.Schema).BuildSqlStatement
            sqlRecuperacaoCorretiva &= "WHERE (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva & " IN (" & sqlMC & ")) "
            sqlRecuperacaoCorretiva &= "OR (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao & " IN (" & sqlRecuperacao & ")) "

            dtRecuperacao = Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlRecuperacaoCorretiva, EmptyParam)

            ' The absence query joins the absence line to its time slots, absence type, offering
            ' and the curricular chain up to the matrix. This exposes each slot's linked summary,
            ' period and hours.
            sql = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
                             LinhaMatriculaFaltum.Columns.DataFalta,
                             TempoTipoFaltum.Columns.Fk_TipoFalta,
                             TempoTipoFaltum.Columns.Pk_TempoTipoFalta,
                             MatrizCurricular.Columns.Pk_MatrizCurricular,
                             TipoFaltum.Columns.Letra,
                             TempoTipoFaltum.Columns.Tempo,
                             TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName,
                             TempoTipoFaltum.Columns.HoraInicio,
                             TempoTipoFaltum.Columns.HoraTermo).From(LinhaMatriculaFaltum.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement

            ' The summary query joins each summary to its period, module distribution, module and
            ' matrix. DataNumerico is selected as a constant 0 placeholder that is filled in
            ' memory so DataTable.Select can compare dates as integers.
            Dim sqlSumarios As String = DB.Select(ProfessorSumario.Columns.DataSumario,
                                                   ProfessorSumario.Columns.Pk_ProfessorSumario,
                                                   MatrizCurricular.Columns.Pk_MatrizCurricular,
                                                   ProfessorSumario.Columns.Fk_DistribuicaoModulo,
                                                   AnoLectivoTempoLectivoTurma.Columns.Tempo,
                                                   ProfessorSumario.Columns.DescricaoSumario,
                                                   ModuloCurricular.Columns.Pk_ModuloCurricular,
                                                   ModuloCurricular.Columns.Codigo,
                                                   ModuloCurricular.Columns.Designacao,
                                                   MatrizCurricular.Columns.Fk_ComponenteFormacao,
                                                   DistribuicaoModulo.OrdemColumn.QualifiedName,
                                                   ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName,
                                                   ProfessorSumario.HoraInicioColumn.QualifiedName,
                                                   ProfessorSumario.HoraFimColumn.QualifiedName,
                                                   " CAST(0 AS INT) AS DataNumerico ").From(ProfessorSumario.Schema).InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn).InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement

            If TodosAnosDoCurso Then
                sql &= "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " IN " & UtilService.BuildIN(listaTurmas3Anos, "") & ") "
                sql &= "AND (" & MatrizCurricular.Columns.Pk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
                sql &= "AND (" & OfertaCurricular.Columns.Fk_Turma & " IN " & UtilService.BuildIN(listaTurmas, "") & ") "
                sql &= "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & TipoFaltas & ")  "
            Else
                sql &= "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = " & FKMatricula & ") "
                sql &= "AND (" & MatrizCurricular.Columns.Pk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
                sql &= "AND (" & OfertaCurricular.Columns.Fk_Turma & " = " & FKTurma & ") "
                sql &= "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & TipoFaltas & ")  "
            End If
            ' For an existing measure, only absences on or before the measure's date are offered.
            If Not IsNew Then
                sql &= "AND (" & UtilService.SQLDateLessOrEqual(LinhaMatriculaFaltum.Columns.DataFalta, UtilService.CDateMinha(dtoMedida.Data_Medida).Date) & ") "
            End If

            If TodosAnosDoCurso Then
                sqlSumarios &= "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(listaTurmas, "") & ") "
                sqlSumarios &= "AND (" & MatrizCurricular.Columns.Pk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
                sqlSumarios &= "AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " IN " & UtilService.BuildIN(listaOfertasTurnoAnosAnteriores, "") & ") "

            Else
                sqlSumarios &= "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & FKTurma & ") "
                sqlSumarios &= "AND (" & MatrizCurricular.Columns.Pk_MatrizCurricular & " = " & FKMatrizCurricular & ") "
                sqlSumarios &= "AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListTurmasSumarios, "") & ") "
            End If
            ' The same date cap applies to summaries, so both sides of the pairing cover the same
            ' period.
            If Not IsNew Then
                sqlSumarios &= "AND (" & UtilService.SQLDateLessOrEqual(ProfessorSumario.Columns.DataSumario, UtilService.CDateMinha(dtoMedida.Data_Medida).Date) & ") "

            End If

            ' Grouping by every selected column collapses duplicate rows the joins can produce for
            ' one time slot.
            sql &= "GROUP BY " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta & ", " & TempoTipoFaltum.Columns.Fk_TipoFalta &
            ", " & TempoTipoFaltum.Columns.Pk_TempoTipoFalta &
            ", " & LinhaMatriculaFaltum.Columns.DataFalta &
            ", " & MatrizCurricular.Columns.Pk_MatrizCurricular & "," & TempoTipoFaltum.Columns.Tempo & ", " & TipoFaltum.Columns.Letra & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Columns.HoraInicio & ", " & TempoTipoFaltum.Columns.HoraTermo & " "
            ' Newest absences come first, and slots within a day follow their period order. The
            ' output list keeps this order for the absence entries.
            sql &= "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " DESC, " & TempoTipoFaltum.Columns.Tempo & " ASC"

            Dim dtFaltasProvasAluno As DataTable = Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, EmptyParam)

            Dim dtSumariosTurma As DataTable = Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlSumarios, EmptyParam)
            ' The placeholder column comes back fixed, so it is made writable before each row's
            ' DataSumario is converted with the same Dates.ToSqlDate helper used for
            ' dataFaltaNumerica. A missing date becomes 1900-01-01.
            dtSumariosTurma.Columns("DataNumerico").ReadOnly = False
            For Each dr As DataRow In dtSumariosTurma.Rows
                dr("DataNumerico") = CInt(Dates.ToSqlDate(Data.DataRows.Try(dr, "DataSumario", New Date(1900, 1, 1))))
            Next

            ' Commits the in-memory edits so the table carries no pending row changes before it is
            ' queried repeatedly.
            dtSumariosTurma.AcceptChanges()

            ' Collects the distinct summary ids already stored on the absence slots, dropping 0
            ' (slots without a summary). Only when some remain does the code ask for joint-lesson
            ' groups, which map a summary id to the ids of its joint summaries.
            Dim listaIDsSumariosJuntos As List(Of Integer) = Data.DataTables.Distinct(dtFaltasProvasAluno, "FK_ProfessorSumario").ToList

            Dim dtaIDsSumariosConjuntos As New Dictionary(Of Integer, List(Of Integer))
            listaIDsSumariosJuntos.RemoveAll(Function(x As Integer) x = 0)
            If listaIDsSumariosJuntos.Count > 0 Then
                dtaIDsSumariosConjuntos = (New ProfessorWebServise).GetListaIDsSumarioAulasConjuntas(listaIDsSumariosJuntos)
            End If
            For Each dr As DataRow In dtFaltasProvasAluno.Rows
                Dim siglaTipoFalta As String = utilServ.TryGetValue(Of String)(dr.Item("Letra"), "")
                Dim dataFalta As String = UtilService.CDateMinha(dr.Item("DataFalta")).ToShortDateString
                Dim dataFaltaNumerica As String = Dates.ToSqlDate(Data.DataRows.Try(dr, "DataFalta", New Date(1900, 1, 1)))
                Dim descricaoSumario As String = ""
                Dim FK_DistribuicaoModulo As Integer = 0
                Dim PK_moduloCurricular As Integer = 0
                Dim ordemModulo As String = ""
                Dim designacaoModulo As String = ""
                Dim FK_ComponenteFormacao As Integer = 0

                Dim HoraInicio = ""
                Dim HoraFim = ""
                Dim tConjunta As Boolean = False
                Dim tMarcarSumario As Boolean = True

                ' Pairing order for each absence: the summary stored on the slot, widened to its
                ' joint group when one exists. If that finds nothing, or the slot has no summary,
                ' the fallback is any class summary with the same period, the same numeric date
                ' and an offering in listaOfertaTurno.
                Dim FK_ProfessorSumario As Integer = Data.DataRows.Try(dr, "FK_ProfessorSumario", 0)
                Dim drSumDisp() As DataRow = Nothing
                If FK_ProfessorSumario > 0 Then
                    If dtaIDsSumariosConjuntos.ContainsKey(FK_ProfessorSumario) Then
                        drSumDisp = dtSumariosTurma.Select("PK_ProfessorSumario IN " & UtilService.BuildIN(dtaIDsSumariosConjuntos.Item(FK_ProfessorSumario), "") & "")
                    Else
                        drSumDisp = dtSumariosTurma.Select("PK_ProfessorSumario = " & FK_ProfessorSumario & "")
                    End If

                    If drSumDisp.Length = 0 Then
                        drSumDisp = dtSumariosTurma.Select("Tempo = " & CInt(dr.Item("Tempo")) & " AND DataNumerico = " & dataFaltaNumerica & " AND FK_OfertaTurno in " & UtilService.BuildIN(listaOfertaTurno, "") & "")
                    End If

                Else
                    drSumDisp = dtSumariosTurma.Select("Tempo = " & CInt(dr.Item("Tempo")) & " AND DataNumerico = " & dataFaltaNumerica & " AND FK_OfertaTurno in " & UtilService.BuildIN(listaOfertaTurno, "") & "")
                End If


                ' The first candidate whose short date equals the absence date wins, and
                ' FK_ProfessorSumario is replaced by that candidate's key. If no candidate
                ' matches, the slot's stored id is kept and the module fields stay empty.
                For Each drSum As DataRow In drSumDisp
                    Dim dataSumario As String = UtilService.CDateMinha(drSum.Item("DataSumario")).ToShortDateString
                    If dataFalta = dataSumario Then
                        descricaoSumario = Data.DataRows.Try(Of String)(drSum, "DescricaoSumario", "")
                        FK_ProfessorSumario = Data.DataRows.Try(drSum, "Pk_ProfessorSumario", 0)
                        FK_DistribuicaoModulo = Data.DataRows.Try(drSum, "FK_DistribuicaoModulo", 0)
                        PK_moduloCurricular = Data.DataRows.Try(drSum, "PK_ModuloCurricular", 0)
                        HoraInicio = Data.DataRows.Try(Of String)(drSum, "HoraInicio", "")
                        HoraFim = Data.DataRows.Try(Of String)(drSum, "HoraFim", "")
                        If OrdemANQModulos = True Then
                            ordemModulo = Data.DataRows.Try(Of String)(drSum, "Codigo", "")
                        Else
                            ordemModulo = Data.DataRows.Try(Of String)(drSum, "Ordem", "")
                        End If
                        designacaoModulo = Data.DataRows.Try(Of String)(drSum, "Designacao", "")

                        ' With several candidates, the other summaries at the same period and date
                        ' are remembered against this absence, first absence wins. The final pass
                        ' turns them into extra entries unless this measure already marked them.
                        If drSumDisp.Length > 1 Then
                            'Verificar se o sumario pode estar assocido a outra falta na página
                            Dim drExistentesNaPagina() As DataRow = dtSumariosTurma.Select("Tempo = " & CInt(dr.Item("Tempo")) & " AND DataNumerico = " & dataFaltaNumerica & " AND Pk_ProfessorSumario <> " & FK_ProfessorSumario & " ")
                            For Each drEPag In drExistentesNaPagina
                                Dim PK_Sumario As Integer = Data.DataRows.Try(drEPag, "Pk_ProfessorSumario", 0)
                                If Not LigacaoSumarioFalta.ContainsKey(PK_Sumario) Then
                                    LigacaoSumarioFalta.Add(PK_Sumario, Data.DataRows.Try(dr, "Pk_LinhaMatriculaFalta", 0))
                                End If
                            Next
                        End If
                        Exit For
                    End If
                Next
                ' An absence still without a summary is handed to
                ' FaltasService.CheckFaltasSemModulo with its period, date and only the turns not
                ' already in listaOfertaTurno, along with the fields to be filled.
                If FK_ProfessorSumario = 0 Then
                    servFaltas.CheckFaltasSemModulo(dtSumariosTurma, Data.DataRows.Try(dr, "Tempo", 0), dataFaltaNumerica, turnos.Except(listaOfertaTurno).ToList, descricaoSumario, FK_ProfessorSumario, FK_DistribuicaoModulo, PK_moduloCurricular, HoraInicio, HoraFim, OrdemANQModulos, ordemModulo, designacaoModulo)
                End If

                ' For a new measure, any absence already linked to this summary by any measure is
                ' left out.
                If IsNew Then
                    Dim dr2 = dtRecuperacao.Select("FK_Sumario = " & FK_ProfessorSumario & " AND FK_LinhaMatriculaFalta = " & CInt(dr.Item("Pk_LinhaMatriculaFalta")) & "")
                    If dr2.Length <> 0 Then
                        Continue For
                    End If
                Else
                    ' For an existing measure, only the first link row is checked. If it belongs
                    ' to this measure (matched on the corrective or recovery key according to
                    ' Medida_Corretiva), the entry is flagged and its summary recorded. Any other
                    ' link skips the absence. When there is no link row, the absence is added
                    ' unflagged.
                    Dim drE() As DataRow = dtRecuperacao.Select("FK_Sumario = " & FK_ProfessorSumario & " AND FK_LinhaMatriculaFalta = " & CInt(dr.Item("Pk_LinhaMatriculaFalta")) & "")
                    For Each dr_ As DataRow In drE
                        If Data.DataRows.Try(dr_, "Fk_MediaCorretiva", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva Then
                            tConjunta = True
                            ListaOfertasConjuntas.Add(FK_ProfessorSumario)
                            Exit For
                        ElseIf Data.DataRows.Try(dr_, "Fk_MedidaRecuperacao", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva = False Then
                            tConjunta = True
                            ListaOfertasConjuntas.Add(FK_ProfessorSumario)
                            Exit For
                        End If
                        tMarcarSumario = False
                        Exit For
                    Next
                    If tMarcarSumario = False Then
                        Continue For

                    End If
                End If

                ' Absence entries carry 0 in the first two positions and fall back to "00:00" for
                ' missing slot hours and 1900-01-01 for a missing date.
                dtoListRecupMedidaCorretiva.Add(New DTOMedidasCorretRecupSumariosFaltas(0, 0, FK_ProfessorSumario, FK_DistribuicaoModulo, PK_moduloCurricular, ordemModulo, designacaoModulo, dataFalta, descricaoSumario, dr.Item("Pk_LinhaMatriculaFalta"), dr.Item("Pk_TempoTipoFalta"), dr.Item("FK_TipoFalta"), siglaTipoFalta, tConjunta, Data.DataRows.Try(Of String)(dr, TempoTipoFaltum.Columns.HoraInicio, "00:00"), Data.DataRows.Try(Of String)(dr, TempoTipoFaltum.Columns.HoraTermo, "00:00"), Data.DataRows.Try(Of Date)(dr, "DataFalta", New Date(1900, 1, 1)).Date, 0))

            Next

            ' Summaries already emitted with an absence are excluded from the J* pass so that no
            ' summary appears twice.
            Dim listaIDs As List(Of Integer) = dtoListRecupMedidaCorretiva.Select(Function(x) x.FK_Sumario).Distinct.ToList
            Dim m2 As New Matricula(FKMatricula)

            ' The J* query gets the same class and offering scope plus the enrolment date. It runs
            ' on the BdItem.Profissional connection, not on the SubSonic provider used above.
            Dim sqlFaltasJ As String = GetQueryParaFaltasJAsterisco(TodosAnosDoCurso, FKMatrizCurricular, listaTurmas, listaTurmas3Anos, FKTurma, m2.DataMatricula.Date, ListTurmasSumarios, listaOfertasTurnoAnosAnterioresSumarios)
            Dim dtFaltasJ As DataTable = Q(GalmelioMais.Core.Shared.BdItem.Profissional, sqlFaltasJ, EmptyParam)
            For Each dr As DataRow In dtFaltasJ.Rows

                Dim FK_ProfessorSumario As Integer = Data.DataRows.Try(dr, "Pk_ProfessorSumario", 0)
                If listaIDs.Contains(FK_ProfessorSumario) Then
                    Continue For
                End If


                Dim ordemModulo As String = ""
                Dim tMarcarSumario As Boolean = False
                Dim tMarcarSumario2 As Boolean = True
                If OrdemANQModulos Then
                    ordemModulo = Data.DataRows.Try(Of String)(dr, "Codigo", "")
                Else
                    ordemModulo = Data.DataRows.Try(Of String)(dr, "Ordem", "")
                End If
                If IsNew Then
                    ' Links for J* entries are stored with FK_LinhaMatriculaFalta = -1, so only
                    ' those rows are consulted here. Otherwise the rule is the same as for
                    ' absences: a new measure drops any linked summary, and an existing one flags
                    ' its own link and drops others.
                    Dim dr2 = dtRecuperacao.Select("FK_Sumario = " & FK_ProfessorSumario & " AND FK_LinhaMatriculaFalta = -1")
                    If dr2.Length > 0 Then
                        Continue For
                    End If
                Else
                    Dim drE() As DataRow = dtRecuperacao.Select("FK_Sumario = " & FK_ProfessorSumario & " AND FK_LinhaMatriculaFalta = -1")
                    For Each dr_ As DataRow In drE
                        If Data.DataRows.Try(dr_, "Fk_MediaCorretiva", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva Then
                            tMarcarSumario = True
                            ListaOfertasConjuntas.Add(FK_ProfessorSumario)
                            Exit For
                        ElseIf Data.DataRows.Try(dr_, "Fk_MedidaRecuperacao", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva = False Then
                            tMarcarSumario = True
                            ListaOfertasConjuntas.Add(FK_ProfessorSumario)
                            Exit For
                        End If
                        tMarcarSumario2 = False
                        Exit For
                    Next
                    If tMarcarSumario2 = False Then
                        Continue For
                    End If


                End If

                ' J* entries have no absence behind them. They use -1 for the absence line and the
                ' slot, type 4 with letter "J*", and the summary's own date and hours.
                dtoListRecupMedidaCorretiva.Add(New DTOMedidasCorretRecupSumariosFaltas(0, 0, FK_ProfessorSumario, Data.DataRows.Try(dr, "Fk_DistribuicaoModulo", 0), Data.DataRows.Try(dr, "Pk_ModuloCurricular", 0), ordemModulo, Data.DataRows.Try(Of String)(dr, "Designacao", ""), Data.DataRows.Try(Of Date)(dr, "DataSumario", New Date(1900, 1, 1)).ToShortDateString, Data.DataRows.Try(Of String)(dr, "DescricaoSumario", ""), -1, -1, 4, "J*", tMarcarSumario, Data.DataRows.Try(Of String)(dr, ProfessorSumario.Columns.HoraInicio, "00:00"), Data.DataRows.Try(Of String)(dr, ProfessorSumario.Columns.HoraFim, "00:00"), Data.DataRows.Try(Of Date)(dr, "DataSumario", New Date(1900, 1, 1)).Date, 0))

            Next


            ' When editing, every summary already linked to this measure that was not flagged
            ' above is queued in LigacaoSumarioFalta, so it still appears even if it falls outside
            ' the current queries. For example, a linked summary dated after the measure is still
            ' included.
            If dtoMedida IsNot Nothing Then


                Dim pksSumarios As New List(Of Integer)
                If dtoMedida.Medida_Corretiva = True Then
                    Dim dr3 = dtRecuperacao.Select("Fk_MediaCorretiva = " & dtoMedida.PK_MedidasCorrectivaRecuperacao & "")
                    If dr3.Length > 0 Then
                        pksSumarios.AddRange(Data.DataTables.Distinct(dtRecuperacao.Select("Fk_MediaCorretiva = " & dtoMedida.PK_MedidasCorrectivaRecuperacao & ""), "FK_sumario").ToList)
                    End If
                ElseIf dtoMedida.Medida_Corretiva = False Then
                    Dim dr3 = dtRecuperacao.Select("Fk_MedidaRecuperacao = " & dtoMedida.PK_MedidasCorrectivaRecuperacao & "")
                    If dr3.Length > 0 Then
                        pksSumarios.AddRange(Data.DataTables.Distinct(dtRecuperacao.Select("Fk_MedidaRecuperacao = " & dtoMedida.PK_MedidasCorrectivaRecuperacao & ""), "FK_sumario").ToList)
                    End If
                End If

                ' ListaOfertasConjuntas holds the summaries already flagged for this measure.
                ' Removing them leaves the linked summaries that still need an entry.
                Dim listaNovosSumarios As List(Of Integer) = pksSumarios.Except(ListaOfertasConjuntas).ToList

                If listaNovosSumarios.Count > 0 Then
                    ' Only the first link row per summary sets its absence line, because later
                    ' rows are ignored by the ContainsKey check.
                    Dim dr = dtRecuperacao.Select("FK_Sumario IN " & UtilService.BuildIN(listaNovosSumarios, "") & "")
                    For Each dr_ In dr
                        Dim FK_sumario = Data.DataRows.Try(dr_, "FK_Sumario", 0)
                        Dim FK_LinhaMatriculaFalta = Data.DataRows.Try(dr_, "FK_LinhaMatriculaFalta", 0)
                        If Not LigacaoSumarioFalta.ContainsKey(FK_sumario) Then
                            LigacaoSumarioFalta.Add(FK_sumario, FK_LinhaMatriculaFalta)
                        End If

                    Next
                End If

            End If

            If LigacaoSumarioFalta.Count > 0 Then

                ' Each queued summary not yet flagged is loaded as an entity. A summary whose load
                ' yields a new record is skipped. Its module, absence line, first slot for that
                ' line and absence type are then loaded to fill the entry.
                For Each ListaPkSumario In LigacaoSumarioFalta.Keys
                    If ListaOfertasConjuntas.Contains(ListaPkSumario) = False Then
                        Dim sumario As New ProfessorSumario(ListaPkSumario)
                        If sumario.IsNew Then
                            Continue For
                        End If
                        Dim distribuicao As New DistribuicaoModulo(sumario.Fk_DistribuicaoModulo)
                        Dim modCurricular As New ModuloCurricular(distribuicao.Fk_ModuloCurricular)
                        Dim PK_LinhaMatriculaFalta = LigacaoSumarioFalta(ListaPkSumario)
                        Dim linhaMatriculaFalta As New LinhaMatriculaFaltum(PK_LinhaMatriculaFalta)
                        Dim tempoTipoFalta As New TempoTipoFaltum(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta, PK_LinhaMatriculaFalta)
                        Dim TipoFalta As New TipoFaltum(tempoTipoFalta.Fk_TipoFalta)
                        Dim tMarcarSumario As Boolean = False
                        ' The summary is flagged if any of its link rows belongs to this measure.
                        ' With no measure it stays unflagged.
                        If dtoMedida IsNot Nothing Then
                            Dim dr2 = dtRecuperacao.Select("FK_Sumario = " & ListaPkSumario & "")
                            For Each dr_ In dr2
                                If Data.DataRows.Try(dr_, "Fk_MediaCorretiva", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva = True Then
                                    tMarcarSumario = True
                                ElseIf Data.DataRows.Try(dr_, "Fk_MedidaRecuperacao", 0) = dtoMedida.PK_MedidasCorrectivaRecuperacao And dtoMedida.Medida_Corretiva = False Then
                                    tMarcarSumario = True
                                End If
                            Next
                        End If
                        Dim ordemModulo As String = modCurricular.Codigo
                        If Not OrdemANQModulos Then
                            ordemModulo = distribuicao.Ordem
                        End If
                        ' These entries use -99 in the first two positions, format the date
                        ' zero-padded as ddmmyyyy, and take hours from the summary rather than
                        ' from the absence slot.
                        dtoListRecupMedidaCorretiva.Add(New DTOMedidasCorretRecupSumariosFaltas(-99, -99, ListaPkSumario, sumario.Fk_DistribuicaoModulo, distribuicao.Fk_ModuloCurricular, ordemModulo, modCurricular.Designacao, Dates.To_ddmmyyyy_ZeroPadded(sumario.DataSumario), sumario.DescricaoSumario, PK_LinhaMatriculaFalta, tempoTipoFalta.Pk_TempoTipoFalta, tempoTipoFalta.Fk_TipoFalta, TipoFalta.Letra, tMarcarSumario, sumario.HoraInicio, sumario.HoraFim, sumario.DataSumario.Date, 0))
                    End If
                Next


            End If
            ' Runs after all three passes so CheckTurnosSumariosRecupera sees every entry,
            ' including the -99 ones, before the list is returned.
            CheckTurnosSumariosRecupera(dtoListRecupMedidaCorretiva)
            Return dtoListRecupMedidaCorretiva
        End Function

    End Class
End Namespace
